' Draws the current level's guide lines and the building's section planes onto the "Guide" layer
' of a Designer2D, and computes the model-space bounding rectangle of a level's visible
' structures. Drawing turns model coordinates into paper coordinates with D2DImpianto's scale and
' origin and clips oblique section planes to its paper size, so those values must be set before
' Disegna_Guide runs. Disegna_Guide also rebuilds the shared pListaSegGuide segment list and
' appends guide crossing points to pPuntiOggetti for use elsewhere in the control.
' Disegno_Ingombro filters structures by the visibility of D2DImpianto's layers and returns
' extents in model units, not paper units.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.IG.XCad
Imports Bralerex.XCAD2D.D2D.Designer
Imports WW.Math
Imports WW.Math.Geometry

Namespace TERMOLOG.IG
    Partial Public Class IG
        Inherits System.Windows.Forms.UserControl


        ''' <summary>
        ''' Adds one shape per guide and per section plane to the target designer, each tagged with
        ''' an Id string that carries its kind prefix, list index and GUID.
        ''' </summary>
        Private Sub Disegna_Guide(ByVal dove As Designer2D)
            ' A runtime error moves execution on to the next statement, so one faulty guide or
            ' plane does not halt the rest of the drawing.
            On Error Resume Next
            ' The segment list is replaced before the visibility check, so when the Guide layer is
            ' hidden the list is left empty rather than holding the previous run's segments.
            pListaSegGuide = New List(Of Segment2D)

            Dim gia_visibile As Boolean
            gia_visibile = pEdificio.Layers.LayerVisibile("Guide")
            If Not gia_visibile Then Exit Sub

            Dim dX, dY, scala As Single
            Dim l_sx As Boolean
            Dim ind_livello As Integer

            dX = D2DImpianto.Origine_X
            dY = D2DImpianto.Origine_Y
            scala = D2DImpianto.scala_e
            ' A locked Guide layer makes every shape drawn here passive, in the same way as being
            ' outside interactive edit mode.
            l_sx = pEdificio.Layers.LayerBloccato("Guide")

            Dim LineeX As New List(Of Single)
            Dim LineeY As New List(Of Single)

            ' Guides belong to a level, so only the current level's guides are drawn.
            ind_livello = Livelli_LivelloCorrente()

            Dim x1, y1, x2, y2 As Single
            Dim Ogg As XCad.drawGuida
            Dim GUID As String

            For i = 0 To pEdificio.Livelli(ind_livello).LineeGuida.Count - 1
                ' The Id has the form "G|index|guid"; for example the fourth guide gets "G|3|"
                ' followed by its GUID.
                GUID = "G|" & i.ToString & "|" & pEdificio.Livelli(ind_livello).LineeGuida(i).GUID

                ' A horizontal guide uses only Y1: paper y is Y1 * scala + dY, so Y1 = 10 with
                ' scala 2 and dY 50 gives 70, drawn across the whole paper width.
                If pEdificio.Livelli(ind_livello).LineeGuida(i).Tipo = Archivi.Edificio.Guida.eTipo.Orizzontale Then
                    y1 = pEdificio.Livelli(ind_livello).LineeGuida(i).Y1
                    y1 *= scala
                    y1 += dY

                    Ogg = New XCad.drawGuida(0, y1, D2DImpianto.PaperWidth, y1, "", pEdificio.Livelli(ind_livello).LineeGuida(i).Colore, 1, GUID)

                    LineeY.Add(y1)
                    ' The snapping segment reaches from -10000 to 10000 rather than stopping at
                    ' the paper edge.
                    pListaSegGuide.Add(New Segment2D(-10000, y1, 10000, y1))

                ElseIf pEdificio.Livelli(ind_livello).LineeGuida(i).Tipo = Archivi.Edificio.Guida.eTipo.Verticale Then
                    ' A vertical guide uses only X1, mapped as X1 * scala + dX and drawn over the
                    ' full paper height.
                    x1 = pEdificio.Livelli(ind_livello).LineeGuida(i).X1
                    x1 *= scala
                    x1 += dX

                    Ogg = New XCad.drawGuida(x1, 0, x1, D2DImpianto.PaperHeight, "", pEdificio.Livelli(ind_livello).LineeGuida(i).Colore, 1, GUID)

                    LineeX.Add(x1)
                    pListaSegGuide.Add(New Segment2D(x1, -10000, x1, 10000))

                Else
                    ' Any other type is a free segment: both endpoints are mapped, and both x and
                    ' both y values are recorded for the crossing points below.
                    x1 = pEdificio.Livelli(ind_livello).LineeGuida(i).X1
                    x1 *= scala
                    x1 += dX
                    y1 = pEdificio.Livelli(ind_livello).LineeGuida(i).Y1
                    y1 *= scala
                    y1 += dY
                    x2 = pEdificio.Livelli(ind_livello).LineeGuida(i).X2
                    x2 *= scala
                    x2 += dX
                    y2 = pEdificio.Livelli(ind_livello).LineeGuida(i).Y2
                    y2 *= scala
                    y2 += dY

                    Ogg = New XCad.drawGuida(x1, y1, x2, y2, "", pEdificio.Livelli(ind_livello).LineeGuida(i).Colore, 1, GUID)
                    LineeX.Add(x1)
                    LineeY.Add(y1)
                    LineeX.Add(x2)
                    LineeY.Add(y2)
                    pListaSegGuide.Add(New Segment2D(x1, y1, x2, y2))

                End If
                ' Shapes stay passive unless the view is in interactive edit mode and the layer is
                ' unlocked.
                Ogg.Passive = p_Modo <> E_MODO.Edit_interattivo OrElse l_sx
                Ogg.Selected = pEdificio.Livelli(ind_livello).LineeGuida(i).Grafica.Selezionata()


                ' The shape and its first base shape get the same Id, so the guide can be matched
                ' back by either one.
                Ogg.Id = GUID
                Ogg.BaseShapes(0).Id = GUID
                ' The Guide layer is reselected before each add, so the shapes land on it whatever
                ' layer was selected before.
                dove.LayerCollection.LayerSelect("Guide")
                dove.LayerCollection.SelectedLayer.AddNewShape(Ogg)
            Next


            ' Every recorded x is paired with every recorded y, with y negated; two vertical
            ' guides at x = 100 and 200 plus one horizontal at y = 50 give (100, -50) and (200,
            ' -50). pPuntiOggetti is not cleared here, so these points are appended, and with no y
            ' values at all no point is added.
            If LineeX.Count > 0 Then
                For i = 0 To LineeX.Count - 1
                    For k = 0 To LineeY.Count - 1
                        pPuntiOggetti.Add(New PointF(LineeX(i), -LineeY(k)))
                    Next
                Next
            End If


            'Disegno Punto di taglio
            If ClGlobal.edificio.PianiDiTAglio.Count > 0 Then

                'Rettangolo per calcolo punto di intersezione nella formula del punto di taglio

                Dim rettangolo_SX As New Line2D(0, 0, 0, 1)
                ' The four paper edges are given as a point and a direction, the same form used
                ' for the cutting line below: x = 0, x = PaperWidth, y = 0 and y = PaperHeight.
                Dim rettangolo_DX As New Line2D(D2DImpianto.PaperWidth, 0, 0, 1)
                Dim rettangolo_Su As New Line2D(0, 0, 1, 0)
                Dim rettangolo_Gi As New Line2D(0, D2DImpianto.PaperHeight, 1, 0)

                Dim piano As drawPianoDiTaglio
                Dim puntoInt_DX, puntoInt_SX, PuntoInt_Su, PuntoInt_Gi As Point2D
                Dim lPtIntersezione As New List(Of Point2D)

                Dim colore As Color

                ' Section planes come from ClGlobal.edificio and not from the level, so the same
                ' planes are drawn whichever level is current.
                For i = 0 To ClGlobal.edificio.PianiDiTAglio.Count - 1
                    With ClGlobal.edificio.PianiDiTAglio(i)
                        ' Planes of the Vista_3D kind get no 2D shape.
                        If .Tipo = Archivi.Edificio.PianoDiSezione.E_TIPO_SEZIONE.Vista_3D Then Continue For
                        If .Attivo Then
                            colore = Color.Black
                        Else
                            colore = Color.Silver
                        End If

                        ' The "%|" prefix tells plane Ids apart from guide Ids, which start with
                        ' "G|".
                        GUID = "%|" & i.ToString & "|" & .GUID
                        If .Tipo = Archivi.Edificio.PianoDiSezione.E_TIPO_SEZIONE.Orizzontale Then
                            'Piano di sezione orizzontale
                            y1 = (-.Distanza) * scala
                            ' The plane distance is negated before scaling, unlike a guide's Y1;
                            ' Distanza 5 with scala 2 and dY 50 gives y = 40.
                            y1 += dY

                            ' The trailing 1, 0 is the plane direction, passed in the same place
                            ' as the cosines of an oblique plane.
                            piano = New XCad.drawPianoDiTaglio(0, y1, D2DImpianto.PaperWidth, y1,
                                .Nome, colore, 1, GUID,
                                .Inverti, 1, 0, scala)
                            pListaSegGuide.Add(New Segment2D(-10000, y1, 10000, y1))

                        ElseIf .Tipo = Archivi.Edificio.PianoDiSezione.E_TIPO_SEZIONE.Verticale Then
                            'Piano di sezione verticale
                            x1 = (.Distanza) * scala
                            ' A vertical plane's distance is used without negation: Distanza *
                            ' scala + dX.
                            x1 += dX
                            piano = New XCad.drawPianoDiTaglio(x1, 0, x1, D2DImpianto.PaperHeight,
                                .Nome, colore, 1, GUID,
                                .Inverti, 0, 1, scala)
                            pListaSegGuide.Add(New Segment2D(x1, -10000, x1, 10000))

                        Else
                            'Piano di sezione obliquo
                            x1 = .OrigineX * scala
                            ' The origin's y is negated as for horizontal planes, and the
                            ' direction below uses -CosY to match that flipped y axis.
                            y1 = (-.OrigineY) * scala
                            x1 += dX
                            y1 += dY

                            ' The cutting line runs through the mapped origin along (CosX, -CosY)
                            ' and is not limited in length, so it is clipped against the paper
                            ' edges.
                            Dim retta_taglio As New Line2D(x1, y1, .CosX, -.CosY)
                            ' A parallel edge gives no crossing; a point off the paper is used so the range test drops it.
                            puntoInt_SX = Line2D.GetIntersection(retta_taglio, rettangolo_SX).GetValueOrDefault(New Point2D(-1, -1))
                            puntoInt_DX = Line2D.GetIntersection(retta_taglio, rettangolo_DX).GetValueOrDefault(New Point2D(-1, -1))
                            PuntoInt_Su = Line2D.GetIntersection(retta_taglio, rettangolo_Su).GetValueOrDefault(New Point2D(-1, -1))
                            PuntoInt_Gi = Line2D.GetIntersection(retta_taglio, rettangolo_Gi).GetValueOrDefault(New Point2D(-1, -1))

                            ' Rounding to one decimal lets a crossing that lies on an edge pass
                            ' the 0..PaperWidth and 0..PaperHeight test despite floating error,
                            ' e.g. -0.00001 rounds to 0.
                            puntoInt_SX.X = Math.Round(puntoInt_SX.X, 1)
                            puntoInt_SX.Y = Math.Round(puntoInt_SX.Y, 1)
                            PuntoInt_Su.X = Math.Round(PuntoInt_Su.X, 1)
                            PuntoInt_Su.Y = Math.Round(PuntoInt_Su.Y, 1)
                            puntoInt_DX.X = Math.Round(puntoInt_DX.X, 1)
                            puntoInt_DX.Y = Math.Round(puntoInt_DX.Y, 1)
                            PuntoInt_Gi.X = Math.Round(PuntoInt_Gi.X, 1)
                            PuntoInt_Gi.Y = Math.Round(PuntoInt_Gi.Y, 1)

                            ' The list is reused for each plane; points go in the order left, top,
                            ' right, bottom, and that order fixes which crossing becomes the first
                            ' endpoint.
                            lPtIntersezione.Clear()
                            lPtIntersezione.Add(puntoInt_SX)
                            lPtIntersezione.Add(PuntoInt_Su)
                            lPtIntersezione.Add(puntoInt_DX)
                            lPtIntersezione.Add(PuntoInt_Gi)

                            'Controllo se punti rientrano in rettangolo
                            If Not ((puntoInt_SX.X >= 0 AndAlso puntoInt_SX.X <= D2DImpianto.PaperWidth) AndAlso
                                (puntoInt_SX.Y >= 0 AndAlso puntoInt_SX.Y <= D2DImpianto.PaperHeight)) Then
                                ' A crossing outside the paper rectangle is dropped; the (-1, -1)
                                ' placeholder for a parallel edge always fails this test.
                                lPtIntersezione.Remove(puntoInt_SX)
                            End If
                            If Not ((PuntoInt_Gi.X >= 0 AndAlso PuntoInt_Gi.X <= D2DImpianto.PaperWidth) AndAlso
                                (PuntoInt_Gi.Y >= 0 AndAlso PuntoInt_Gi.Y <= D2DImpianto.PaperHeight)) Then
                                lPtIntersezione.Remove(PuntoInt_Gi)
                            End If
                            If Not ((puntoInt_DX.X >= 0 AndAlso puntoInt_DX.X <= D2DImpianto.PaperWidth) AndAlso
                                (puntoInt_DX.Y >= 0 AndAlso puntoInt_DX.Y <= D2DImpianto.PaperHeight)) Then
                                lPtIntersezione.Remove(puntoInt_DX)
                            End If
                            If Not ((PuntoInt_Su.X >= 0 AndAlso PuntoInt_Su.X <= D2DImpianto.PaperWidth) AndAlso
                               (PuntoInt_Su.Y >= 0 AndAlso PuntoInt_Su.Y <= D2DImpianto.PaperHeight)) Then
                                lPtIntersezione.Remove(PuntoInt_Su)
                            End If


                            ' A plane is drawn only when exactly two crossings are left. Example:
                            ' paper 800 x 600, origin (400, 300), direction (1, 1) keeps top (100,
                            ' 0) and bottom (700, 600), while the left and right crossings (0,
                            ' -100) and (800, 700) fall outside. A line through a corner reports
                            ' that point on two edges, leaves three or four entries, and is
                            ' skipped.
                            If lPtIntersezione.Count <> 2 Then Continue For
                            ' The two surviving crossings become the plane's endpoints in list
                            ' order, and the cosines are passed as its direction.
                            piano = New XCad.drawPianoDiTaglio(lPtIntersezione.Item(0).X, lPtIntersezione.Item(0).Y,
                                lPtIntersezione.Item(1).X, lPtIntersezione.Item(1).Y,
                                .Nome, colore, 1, GUID,
                               .Inverti, .CosX, -.CosY, scala)

                        End If

                        ' Gives the same passive rule as for guides: passive outside interactive
                        ' edit mode, otherwise passive only if the layer is locked.
                        piano.Passive = If(p_Modo <> E_MODO.Edit_interattivo, True, l_sx)
                        ' Selection comes from the plane's own flag, not from a Grafica object as
                        ' with guides.
                        piano.Selected = .Selezionato
                        piano.Id = GUID
                        piano.BaseShapes(0).Id = GUID
                        dove.LayerCollection.LayerSelect("Guide")
                        dove.LayerCollection.SelectedLayer.AddNewShape(piano)
                    End With
                Next
            End If

        End Sub


        ''' <summary>
        ''' Grows the extremes over every qualifying point, then adds the sun chart and abaco boxes
        ''' when enabled, and turns any empty or degenerate result into a usable rectangle.
        ''' </summary>
        Private Function Disegno_Ingombro(ByVal livello As Integer) As RectangleF
            '---------------------
            ' Restituisce le coordinate (su piano reale) dell'ingombro massimo del modello
            '---------------------
            On Error Resume Next
            Dim xmin, ymin, xmax, ymax As Double
            Dim dim_X, dim_Y As Double
            ' The extremes start inverted, so the first point counted sets both minimum and
            ' maximum.
            xmin = Double.MaxValue
            ymin = Double.MaxValue
            xmax = Double.MinValue
            ymax = Double.MinValue

            Dim x1, y1, x2, y2, w, perp As Double
            Dim cos_x, cos_y As Double

            For i = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
                Dim str As Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(livello).Strutture(i)

                ' The first pass skips a structure whose type's layer is hidden in D2DImpianto;
                ' types not listed here are not filtered out.
                Select Case str.Tipo
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Muro_adiacente
                        If Not D2DImpianto.LayerCollection.LayerVisible("Pareti") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra
                        If Not D2DImpianto.LayerCollection.LayerVisible("Finestre") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Tetto
                        If Not D2DImpianto.LayerCollection.LayerVisible("Coperture") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento_contro_terra
                        If Not D2DImpianto.LayerCollection.LayerVisible("Pavimenti") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Ponte_termico_orizzontale
                        If str.PonteSoffitto Then
                            If Not D2DImpianto.LayerCollection.LayerVisible("PontiTermici_OrizzontaliS") Then Continue For
                        Else
                            If Not D2DImpianto.LayerCollection.LayerVisible("PontiTermici_Orizzontali") Then Continue For
                        End If
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Ponte_termico_verticale
                        If Not D2DImpianto.LayerCollection.LayerVisible("PontiTermici_Verticali") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Aggetto_tetto_vista
                        If Not D2DImpianto.LayerCollection.LayerVisible("AggettiH") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Aggetto_verticale
                        If Not D2DImpianto.LayerCollection.LayerVisible("AggettiV") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Controtetto
                        If Not D2DImpianto.LayerCollection.LayerVisible("AggettiH") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Ostacolo_esterno
                        If Not D2DImpianto.LayerCollection.LayerVisible("Ostacoli") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Stanza
                        If Not D2DImpianto.LayerCollection.LayerVisible("Locali") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Lucernario
                        If Not D2DImpianto.LayerCollection.LayerVisible("Coperture") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Porta
                        If Not D2DImpianto.LayerCollection.LayerVisible("Porte") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Soffitto
                        If Not D2DImpianto.LayerCollection.LayerVisible("Soffitti") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pannello_fotovoltaico
                        If Not D2DImpianto.LayerCollection.LayerVisible("PannelliFotovoltaici") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pannello_termico
                        If Not D2DImpianto.LayerCollection.LayerVisible("PannelliTermici") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Albero
                        If Not D2DImpianto.LayerCollection.LayerVisible("Alberi") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pilastro, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pilastro
                        If Not D2DImpianto.LayerCollection.LayerVisible("Pilastri") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parapetto, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parapetto
                        If Not D2DImpianto.LayerCollection.LayerVisible("Parapetti") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Geotermia
                        If Not D2DImpianto.LayerCollection.LayerVisible("Geotermia") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Quota
                        If Not D2DImpianto.LayerCollection.LayerVisible("0") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Spezzata
                        If Not D2DImpianto.LayerCollection.LayerVisible("0") Then Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Quota_libera
                        If Not D2DImpianto.LayerCollection.LayerVisible("Altro") Then Continue For
                End Select

                ' The second pass decides what a structure adds: walls and windows add computed
                ' segments, the listed area types add all their points, and every other type adds
                ' nothing.
                Select Case str.Tipo
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Muro_adiacente
                        x1 = str.Grafica.Punti(0).X
                        y1 = str.Grafica.Punti(0).Y
                        x2 = str.Grafica.Punti(1).X
                        y2 = str.Grafica.Punti(1).Y
                        w = Math.Sqrt((x1 - x2) ^ 2 + (y1 - y2) ^ 2)
                        perp = str.Spessore
                        ' Input_GetVersoreNormale fills cos_x and cos_y for the wall segment; they
                        ' are used as the offset direction for alignment.
                        Input_GetVersoreNormale(x1, y1, x2, y2, cos_x, cos_y)
                        ' External alignment moves the stored line half the thickness one way and
                        ' internal moves it the other way, so both reach the centre line.
                        ' Thickness 0.3 gives a 0.15 shift, and only the shifted endpoints are
                        ' counted, not the full thickness.
                        Select Case str.Allineamento
                            Case Struttura.E_TIPO_ALLINEAMENTO.Esterno
                                x1 -= cos_x * perp / 2
                                y1 += cos_y * perp / 2
                                x2 -= cos_x * perp / 2
                                y2 += cos_y * perp / 2
                            Case Struttura.E_TIPO_ALLINEAMENTO.Mezzeria
                                'gia corretto
                            Case Struttura.E_TIPO_ALLINEAMENTO.Interno
                                Input_GetVersoreNormale(x1, y1, x2, y2, cos_x, cos_y)
                                x1 += cos_x * perp / 2
                                y1 -= cos_y * perp / 2
                                x2 += cos_x * perp / 2
                                y2 -= cos_y * perp / 2
                        End Select
                        xmax = Math.Max(x1, xmax)
                        xmin = Math.Min(x1, xmin)
                        ymax = Math.Max(y1, ymax)
                        ymin = Math.Min(y1, ymin)
                        xmax = Math.Max(x2, xmax)
                        xmin = Math.Min(x2, xmin)
                        ymax = Math.Max(y2, ymax)
                        ymin = Math.Min(y2, ymin)
                        ' Skips the generic point loop, since a wall's extent comes only from its
                        ' two adjusted endpoints.
                        Continue For
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra
                        ' A window takes its line and thickness from its host wall found through
                        ' GUIDMadre; a window with no host adds nothing.
                        Dim M As Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(livello).Strutture.GetStruttura(str.GUIDMadre)
                        If Not M Is Nothing Then
                            x1 = M.Grafica.Punti(0).X
                            y1 = M.Grafica.Punti(0).Y
                            x2 = M.Grafica.Punti(1).X
                            y2 = M.Grafica.Punti(1).Y
                            w = Math.Sqrt((x1 - x2) ^ 2 + (y1 - y2) ^ 2)
                            perp = M.Spessore
                            Input_GetVersoreNormale(x1, y1, x2, y2, cos_x, cos_y)
                            ' The window's own alignment decides the offset, applied to the host's
                            ' thickness.
                            Select Case str.Allineamento
                                Case Struttura.E_TIPO_ALLINEAMENTO.Esterno
                                    x1 -= cos_x * perp / 2
                                    y1 += cos_y * perp / 2
                                    x2 -= cos_x * perp / 2
                                    y2 += cos_y * perp / 2
                                Case Struttura.E_TIPO_ALLINEAMENTO.Mezzeria
                                    'gia corretto
                                Case Struttura.E_TIPO_ALLINEAMENTO.Interno
                                    Input_GetVersoreNormale(x1, y1, x2, y2, cos_x, cos_y)
                                    x1 += cos_x * perp / 2
                                    y1 -= cos_y * perp / 2
                                    x2 += cos_x * perp / 2
                                    y2 -= cos_y * perp / 2
                            End Select
                            ' The window's start is placed along the wall using the swapped pair
                            ' (cos_y, cos_x) as the step. If that pair has length 1, DistanzadaP1
                            ' 3 and Lunghezza 2 give a start 2 units and an end 4 units from the
                            ' wall start, centred at 3.
                            x1 += cos_y * (str.DistanzadaP1 - str.Lunghezza / 2)
                            y1 += cos_x * (str.DistanzadaP1 - str.Lunghezza / 2)
                            x2 = x1 + cos_y * str.Lunghezza
                            y2 = y1 + cos_x * str.Lunghezza
                            xmax = Math.Max(x1, xmax)
                            xmin = Math.Min(x1, xmin)
                            ymax = Math.Max(y1, ymax)
                            ymin = Math.Min(y1, ymin)
                            xmax = Math.Max(x2, xmax)
                            xmin = Math.Min(x2, xmin)
                            ymax = Math.Max(y2, ymax)
                            ymin = Math.Min(y2, ymin)
                        End If
                        Continue For
                    ' These area types have an empty case body, so they fall through to the point
                    ' loop below; all others stop at Case Else.
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Soffitto, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Stanza, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Tetto, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Ostacolo_esterno, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Aggetto_verticale, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Aggetto_tetto_vista, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Lucernario, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pannello_fotovoltaico, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pannello_termico, Struttura.E_TIPO_OGGETTO_DISPERSIONI.Controtetto
                    Case Else
                        Continue For
                End Select
                ' Every stored point of the outline widens the box.
                For k = 0 To str.Grafica.Punti.Count - 1
                    xmax = Math.Max(str.Grafica.Punti(k).X, xmax)
                    xmin = Math.Min(str.Grafica.Punti(k).X, xmin)
                    ymax = Math.Max(str.Grafica.Punti(k).Y, ymax)
                    ymin = Math.Min(str.Grafica.Punti(k).Y, ymin)

                Next

            Next

            If pEdificio.My_Settings_SunChart Then
                ' A zero sun chart radius is replaced with 1 and written back to pEdificio, not
                ' just used locally.
                If pEdificio.SunChart_R = 0 Then pEdificio.SunChart_R = 1
                ' The sun chart takes a square of half side 45 * SunChart_R around its centre; R =
                ' 2 adds ±90.
                xmax = Math.Max(xmax, pEdificio.SunChart_x + 45 * pEdificio.SunChart_R)
                xmin = Math.Min(xmin, pEdificio.SunChart_x - 45 * pEdificio.SunChart_R)
                ymax = Math.Max(ymax, pEdificio.SunChart_y + 45 * pEdificio.SunChart_R)
                ymin = Math.Min(ymin, pEdificio.SunChart_y - 45 * pEdificio.SunChart_R)
            End If
            If pEdificio.My_Settings_Abaco Then
                ' The abaco takes a box of ±8 in x and ±4 in y around (abaco_dx, -abaco_dy), with
                ' the y position negated.
                xmax = Math.Max(xmax, pEdificio.Livelli(livello).abaco_dx + 8)
                xmin = Math.Min(xmin, pEdificio.Livelli(livello).abaco_dx - 8)
                ymax = Math.Max(ymax, -pEdificio.Livelli(livello).abaco_dy + 4)
                ymin = Math.Min(ymin, -pEdificio.Livelli(livello).abaco_dy - 4)
            End If

            If Double.IsInfinity(xmin) Then xmin = 1
            If Double.IsInfinity(ymin) Then ymin = 1
            If Double.IsInfinity(xmax) Then xmin = 1
            If Double.IsInfinity(ymax) Then ymin = 1
            ' With nothing counted the extremes are still at their start values, so they all
            ' become 1 and the result is a zero-size rectangle at (1, 1).
            If xmin = Double.MaxValue Then xmin = 1
            If ymin = Double.MaxValue Then ymin = 1
            If xmax = Double.MinValue Then xmax = 1
            If ymax = Double.MinValue Then ymax = 1

            dim_X = xmax - xmin
            dim_Y = ymax - ymin

            ' A single axis-aligned extent keeps a nonzero size. A vertical centred wall from (5,
            ' 0) to (5, 10) gives dim_X 0, which becomes 1, so the result is (5, 0, 1, 10).
            If dim_X = 0 And dim_Y > 0 Then dim_X = 1
            If dim_Y = 0 And dim_X > 0 Then dim_Y = 1
            ' Single.IsInfinity converts the Double to Single first, so a size beyond Single's
            ' range counts as infinite and is replaced with 1.
            If Single.IsInfinity(dim_X) Then dim_X = 1
            If Single.IsInfinity(dim_Y) Then dim_Y = 1

            ' RectangleF stores Single values, so the Double extents are narrowed here.
            Return New RectangleF(xmin, ymin, dim_X, dim_Y)
        End Function

    End Class
End Namespace
