' Hit-tests clicks against a building level's structures and drives the drawing-input feedback of
' the IG control. Each hitTest_ function walks pEdificio.Livelli(level).Strutture, filters by
' Tipo, asks the structure or its polygon whether the point lies on it, and hands back the GUID
' (and sometimes a distance or area) through ByRef parameters. The Input_ helpers read the shared
' state p_Modo, pListaCLIC, pImpianto and pEdificio and write display settings into D2DImpianto:
' the coordinate label, cursor, construction lines and their thickness. Every routine starts with
' On Error Resume Next, so a failing step is skipped and the function returns whatever its outputs
' hold by then.
Imports System.Math
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Strumenti
Imports Bralerex.XCAD2D.D2D.Entities

Namespace TERMOLOG.IG


    Partial Public Class IG
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Returns True for the first external perimeter surface whose polygon contains (x,y),
        ''' giving its GUID and positive area. On a miss with no rooms in pImpianto.collLocali, it
        ''' creates a default room and returns its GUID and area but still returns False. With
        ''' idlivello = -1 the current level is searched.
        ''' </summary>
        Private Function hitTest_SonoSuLocale(ByVal x As Single, ByVal y As Single, ByRef guidlocale As String, ByRef area As Double, Optional ByVal idlivello As Integer = -1) As Boolean
            On Error Resume Next
            guidlocale = ""
            area = 0
            Dim s As Struttura
            Dim xLivello As Integer
            If idlivello = -1 Then
                xLivello = Livelli_LivelloCorrente()
            Else
                xLivello = idlivello
            End If

            Dim p As WW.Math.Geometry.Polygon2D

            For t As Integer = 0 To pEdificio.Livelli(xLivello).Strutture.Count - 1
                s = pEdificio.Livelli(xLivello).Strutture(t)
                p = s.Grafica.GetPoligono()
                'check se punto è dentro il poligono
                If s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_Superficie_perimetrale_esterna Then
                    If Not p Is Nothing Then

                        ' Widens the polygon by 0.02 so that clicks on its edge, or just outside
                        ' it, still count as inside.
                        p.Outset(0.02)
                        If p.IsInside(New WW.Math.Point2D(x, y)) Then
                            'trovato locale: adesso bisogna vedere se  c'è un locale associato
                            'in caso negativo crearlo tramite input
                            guidlocale = s.GUID
                            ' The area is read from a fresh GetPoligono call, and Abs keeps it
                            ' positive whatever sign GetArea gives for the vertex order.
                            area = Math.Abs(s.Grafica.GetPoligono.GetArea)
                            Return True
                        End If
                    End If
                End If
            Next
            ' Runs only after no perimeter surface matched. When collLocali is empty, a room with
            ' fixed defaults is added so the caller always has one to attach to. For example, with
            ' default_fabb_mc = 30 the default Watt is 30 × 32.4 = 972.
            If pImpianto.collLocali.Count = 0 Then
                'creiamo per forza il locale
                Dim ll As New Archivi.clLocaleImpianti
                ll.NomeLocale = "Nuovo locale 1"
                ll.GUIDLivello = pEdificio.Livelli(xLivello).GUID
                ll.NomeZona = "Zona climatizzata 1"
                ll.TempInterna = 20
                ll.NRicambiAria = 0.5
                ll.Volume = 32.4
                ll.Area = 12
                ll.Watt = pImpianto.default_fabb_mc * ll.Volume
                ' External temperature is looked up from the plant's municipality only when one is
                ' set; otherwise it keeps the object's default.
                If pImpianto.Impianto_Comune <> "" Then ll.TempEsterna = Archivi.Elementi.Comune.dammi_TRif_Comune_SqlCE(pImpianto.Impianto_Comune, Programma.Nome_db)
                ll.GUID = Guid.NewGuid.ToString
                pImpianto.collLocali.Add(ll)
                area = ll.Area
                guidlocale = pImpianto.collLocali(0).GUID
            Else
                guidlocale = ""
            End If
            ' Reached both on a plain miss and after creating the default room, so callers must
            ' not treat a non-empty guidlocale as a hit.
            Return False
        End Function
        ''' <summary>
        ''' Searches external walls on the current level that contain (x,y). It works in three
        ''' modes. AltezzaMaggiore keeps the tallest wall hit. Otherwise the first hit returns True,
        ''' unless multiplo is set, in which case every hit is concatenated as "GUID|". Distance is
        ''' measured from the wall's first point to the raw x,y.
        ''' </summary>
        Private Function hitTest_MuroAtXY(ByVal x As Single, ByVal y As Single, ByRef GUID As String, ByRef DistanzadaP1 As Single, ByVal multiplo As Boolean, ByVal AltezzaMaggiore As Boolean) As Boolean
            On Error Resume Next
            GUID = ""
            DistanzadaP1 = 0
            Dim hmax As Double = 0
            Dim h1 As Double
            Dim s As Struttura
            For a As Integer = 0 To Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
                s = Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(a)
                If s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_Muro_esterno Then
                    If s.PuntoNelMuro(x, y, False) Then
                        If AltezzaMaggiore Then
                            ' A wall's height is the larger of its two ends, each being its base
                            ' offset plus its own height. For example, ends of 0+2.7 and 0.5+2.5
                            ' give 3.0. Because of the strict > below, a later wall with equal
                            ' height does not replace the earlier one.
                            h1 = Math.Max(s.HSotto + s.H1, s.HSotto2 + s.H2)
                            If h1 > hmax Then
                                hmax = h1
                                DistanzadaP1 = Math.Sqrt((s.Grafica.Punti(0).X - x) ^ 2 + (s.Grafica.Punti(0).Y - y) ^ 2)
                                GUID = s.GUID
                            End If
                        Else
                            DistanzadaP1 = Math.Sqrt((s.Grafica.Punti(0).X - x) ^ 2 + (s.Grafica.Punti(0).Y - y) ^ 2)
                            ' In multiple mode the GUID string grows as "g1|g2|", with a trailing
                            ' separator, and DistanzadaP1 ends up as the distance to the last wall
                            ' hit.
                            GUID += s.GUID
                            If Not multiplo Then Return True
                            GUID += "|"
                        End If
                    End If
                End If
            Next
            ' Only AltezzaMaggiore reaches True here. After a multiplo scan the function returns
            ' False even when GUID holds hits.
            If AltezzaMaggiore AndAlso GUID <> "" Then Return True
            Return False
        End Function
        ''' <summary>
        ''' Counts how many external walls on the current level contain the point, for example to
        ''' tell a corner where two walls meet from a single wall.
        ''' </summary>
        Private Function hitTest_ContaMuriAtXY(ByVal x As Single, ByVal y As Single) As Integer
            On Error Resume Next
            Dim contMuri As Integer
            Dim s As Struttura
            For a As Integer = 0 To Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
                s = Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(a)
                If s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_Muro_esterno Then
                    If s.PuntoNelMuro(x, y, False) Then contMuri += 1
                End If
            Next
            Return contMuri

        End Function
        ''' <summary>
        ''' Returns the first external wall on the given level (current level when -1) that contains
        ''' the point, with its GUID and the distance of the point from the wall's first vertex.
        ''' </summary>
        Private Function hitTest_SonoSuUnMuroAtXY(ByVal x As Single, ByVal y As Single, ByRef GUID As String, ByRef DistanzadaP1 As Single, Optional ByVal qualeLivello As Integer = -1) As Boolean
            On Error Resume Next
            If qualeLivello = -1 Then qualeLivello = Livelli_LivelloCorrente()
            DistanzadaP1 = 0
            GUID = ""
            Dim s As Struttura
            Dim a As Integer
            For a = 0 To Me.pEdificio.Livelli(qualeLivello).Strutture.Count - 1
                s = Me.pEdificio.Livelli(qualeLivello).Strutture(a)
                If s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_Muro_esterno Then

                    If s.PuntoNelMuro(x, y, False) Then

                        Dim x2, y2 As Single
                        ' PuntoNelMuro is given the raw x,y, while the distance uses the point
                        ' converted from pixel to user coordinates.
                        D2DImpianto.FromPixelToUser(x, y, x2, y2)
                        Dim dx As Double = s.Grafica.Punti(1).X - s.Grafica.Punti(0).X
                        Dim dy As Double = s.Grafica.Punti(1).Y - s.Grafica.Punti(0).Y
                        Dim length As Double = Sqrt(dx ^ 2 + dy ^ 2)
                        ' A zero-length wall ends the search with False instead of moving on to
                        ' later structures.
                        If length = 0 Then Return False
                        dx /= length
                        dy /= length
                        Dim len As Double
                        ' The converted Y is negated before comparing with stored vertices, the
                        ' same sign flip Input_AggiornaPuntatore applies when showing coordinates.
                        ' For example, P0 = (0,0) with converted point (3, 4) gives sqrt(9 + 16) =
                        ' 5.
                        len = Math.Sqrt((s.Grafica.Punti(0).X - x2) ^ 2 + (s.Grafica.Punti(0).Y - -y2) ^ 2)
                        DistanzadaP1 = len
                        GUID = s.GUID
                        Return True

                    End If
                End If
                s = Nothing
            Next
            Return False
        End Function


        ''' <summary>
        ''' Returns the first external window on the current level that PuntoNelSerramento accepts.
        ''' The distance is taken from the structure's own DistanzadaP1 rather than computed here.
        ''' </summary>
        Private Function hitTest_SonoSuUnaFinestraAtXY(ByVal x As Single, ByVal y As Single, ByRef GUID As String, ByRef DistanzadaP1 As Single) As Boolean
            On Error Resume Next
            DistanzadaP1 = 0
            GUID = ""
            Dim s As Struttura
            Dim a As Integer

            For a = 0 To Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
                s = Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(a)
                If s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_Serramento_esterno Then
                    If s.PuntoNelSerramento(x, y, True) Then
                        DistanzadaP1 = s.DistanzadaP1
                        GUID = s.GUID
                        Return True
                    End If
                End If
                s = Nothing
            Next

            Return False
        End Function

        ''' <summary>
        ''' With FaiClicDestro the work is handed to hitTest_MuroAtXY. Otherwise only the shape last
        ''' recorded in p_LastShape is examined, so the result depends on that field being kept
        ''' current by the mouse handling.
        ''' </summary>
        Private Function hitTest_SonoSuUnaOpacaAtXY(ByVal x As Single, ByVal y As Single, ByRef GUID As String, ByRef DistanzadaP1 As Single, Optional ByVal FaiClicDestro As Boolean = False, Optional ByVal multiplo As Boolean = False, Optional ByVal AltezzaMaggiore As Boolean = False) As Boolean

            On Error Resume Next
            GUID = ""
            If FaiClicDestro Then
                If Me.hitTest_MuroAtXY(x, y, GUID, DistanzadaP1, multiplo, AltezzaMaggiore) Then Return True
                Return False
            End If

            If p_LastShape = "" Then Return False


            Dim lr As Layer = D2DImpianto.LayerCollection.GetLayerByShapeBase(p_LastShape)
            Dim sh As Shape = lr.GetShapeByBaseShape(p_LastShape)
            If sh Is Nothing Then Return False
            Dim dx, dy As Single
            D2DImpianto.FromPixelToUser(x, y, dx, dy)
            Dim s As Struttura
            ' Shapes whose Id starts with "M" carry the structure GUID as the third "|" field. For
            ' example, an Id of "M|x|abc" looks up "abc".
            If sh.Id.StartsWith("M") Then
                s = Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.GetStruttura(Split(sh.Id, "|")(2))
                If Not s Is Nothing Then
                    Dim l As Single
                    Dim dirX As Single = s.Grafica.Punti(1).X - s.Grafica.Punti(0).X
                    Dim dirY As Single = s.Grafica.Punti(1).Y - s.Grafica.Punti(0).Y
                    l = Sqrt(dirX ^ 2 + dirY ^ 2)
                    If l = 0 Then Return False
                    dirX /= l
                    dirY /= l

                    ' Same distance as in hitTest_SonoSuUnMuroAtXY: from the first vertex to the
                    ' converted point with its Y negated.
                    l = Math.Sqrt((s.Grafica.Punti(0).X - dx) ^ 2 + (s.Grafica.Punti(0).Y - -dy) ^ 2)
                    DistanzadaP1 = l
                    GUID += s.GUID
                    If Not multiplo Then Return True
                    ' With multiplo the GUID gets a trailing "|" and the function falls through to
                    ' False, since only this one shape is checked.
                    GUID += "|"
                End If
            End If

            Return False

        End Function
        ''' <summary>
        ''' A surface type is searchable only if its layer is both visible and not locked. Ceilings
        ''' and flat roofs are searched before ground floors, so where they overlap the ceiling or
        ''' roof wins. tipo is left unchanged when nothing is hit.
        ''' </summary>
        Private Function hitTest_SonoSuUnaOpacaSuperficialeAtXY(ByVal x As Single, ByVal y As Single, ByRef GUID As String, ByRef tipo As TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI, Optional ByVal qualeLivello As Integer = -1) As Boolean
            On Error Resume Next

            GUID = ""
            Dim copv As Boolean = pEdificio.Layers.LayerVisibile("Coperture") = True And pEdificio.Layers.LayerBloccato("Coperture") = False
            Dim sofv As Boolean = pEdificio.Layers.LayerVisibile("Soffitti") = True And pEdificio.Layers.LayerBloccato("Soffitti") = False
            Dim pavv As Boolean = pEdificio.Layers.LayerVisibile("Pavimenti") = True And pEdificio.Layers.LayerBloccato("Pavimenti") = False
            If qualeLivello = -1 Then qualeLivello = Livelli_LivelloCorrente()
            If sofv Or copv Then
                For a As Integer = 0 To Me.pEdificio.Livelli(qualeLivello).Strutture.Count - 1
                    Dim s As Struttura = Me.pEdificio.Livelli(qualeLivello).Strutture(a)
                    ' Ceilings and roofs share one loop, so between the two the structure that
                    ' comes first in the collection is returned.
                    If (sofv AndAlso (s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_Soffitto)) Or (copv AndAlso (s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_Tetto_orizzontale)) Then
                        If s.PuntoNelPoligono(x, y, True) Then
                            tipo = s.Tipo

                            GUID = s.GUID
                            Return True
                        End If
                    End If
                Next
            End If
            For a As Integer = 0 To Me.pEdificio.Livelli(qualeLivello).Strutture.Count - 1
                Dim s As Struttura = Me.pEdificio.Livelli(qualeLivello).Strutture(a)
                ' The floor flag is tested per structure, so this loop runs even when floors are
                ' hidden or locked and then simply matches nothing.
                If (pavv AndAlso s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_Pavimento_controterra) Then
                    If s.PuntoNelPoligono(x, y, True) Then
                        tipo = s.Tipo
                        GUID = s.GUID
                        Return True
                    End If
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Variant of the previous search where the caller chooses which surface kinds to test
        ''' instead of reading layer state. It only searches the current level and passes False as
        ''' PuntoNelPoligono's third argument. All flags default to False, which makes it return
        ''' False without testing anything.
        ''' </summary>
        Private Function hitTest_SonoSuUnaOpacaSuperficialeAtXY2(ByVal x As Single, ByVal y As Single, ByRef GUID As String, Optional ByRef tipo As TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI = Nothing, Optional ByVal copv As Boolean = False, Optional ByVal sofv As Boolean = False, Optional ByVal pavv As Boolean = False) As Boolean
            On Error Resume Next
            GUID = ""
            If sofv Or copv Then

                For a As Integer = 0 To Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
                    Dim s As Struttura = Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(a)
                    If (copv AndAlso (s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_Tetto_orizzontale)) OrElse (sofv AndAlso (s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_Soffitto)) Then
                        If s.PuntoNelPoligono(x, y, False) Then
                            tipo = s.Tipo
                            GUID = s.GUID
                            Return True
                        End If
                    End If
                Next
            End If
            If pavv Then

                For a As Integer = 0 To Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
                    Dim s As Struttura = Me.pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(a)
                    If s.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_Pavimento_controterra Then
                        If s.PuntoNelPoligono(x, y, False) Then
                            tipo = s.Tipo
                            GUID = s.GUID
                            Return True
                        End If
                    End If
                Next
            End If


            Return False

        End Function
        ''' <summary>
        ''' Loads the outline of the perimeter surface under the point into pListaCLIC, replacing
        ''' any clicks already collected. When only the default room was created, the list is left
        ''' as it was.
        ''' </summary>
        Public Function Input_LeggiPoligonoDaPosizione(ByVal xg As Single, ByVal yg As Single) As Boolean
            On Error Resume Next
            Dim GUID As String = ""
            Dim x As Single = xg
            Dim y As Single = yg
            Dim tipo As Struttura.E_TIPO_OGGETTO_DISPERSIONI
            If hitTest_SonoSuLocale(x, y, GUID, tipo) Then
                Dim s As Struttura = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(GUID)
                ' The GUID is resolved again on the current level, whatever level the hit test
                ' searched, so a missing match aborts without clearing the list.
                If s Is Nothing Then Return False
                pListaCLIC.Clear()
                For a As Integer = 0 To s.Grafica.Punti.Count - 1
                    pListaCLIC.Add(New PointF(s.Grafica.Punti.Item(a).X, s.Grafica.Punti.Item(a).Y))
                Next
                Return True
            End If
            Return False
        End Function
        Private Sub Input_AggiornaCoordinate(ByVal x As Single, ByVal y As Single)

            On Error Resume Next
            If lblCoord2.Visible = False Then lblCoord2.Visible = True
            ' Values are shown with two decimals in the current culture. For example, x = 3.456 is
            ' shown as 3.46.
            lblCoord2.Text = String.Format("x:  {0} m ; y:{1} m", x.ToString("N2"), y.ToString("N2"))
        End Sub


        ''' <summary>
        ''' Thickness used for the construction line while inserting walls and similar elements.
        ''' Zero or a negative value falls back to the per-mode defaults in Input_AggiornaPuntatore.
        ''' </summary>
        Public Property InputSpessoreStruttura As Single

        ''' <summary>
        ''' Stores the height from the ground for later insertions and sets the building's default
        ''' glass alignment for windows.
        ''' </summary>
        Public Sub Input_AggiornaHDaTerra(ByVal H As Single, ByVal Allinea As Integer)
            p_LastHDaTerra = H
            pEdificio.default_finestra_AllineaVetro = Allinea
        End Sub
        Public Sub Input_AggiornaAllineamentoPonteH(ByVal sopra As Boolean)
            p_LastAllineaPOnteHSoffitto = sopra
        End Sub
        ''' <summary>
        ''' xg,yg are user coordinates, shown with Y negated in the label; xp,yp are the grid
        ''' positions for the cursor marker.
        ''' </summary>
        Private Sub Input_AggiornaPuntatore(ByVal xg As Single, ByVal yg As Single, ByVal xp As Single, ByVal yp As Single)

            On Error Resume Next
            D2DImpianto.PosizioneMouse_Testo = ""
            Input_AggiornaCoordinate(xg, -yg)
            D2DImpianto.CursoreCorrente = Cursors.Cross
            D2DImpianto.PosizioneMouse_Grigliato_x = xp
            D2DImpianto.PosizioneMouse_Grigliato_y = yp


            ' The cross arm length is 0 while the snapped-position marker is shown and 100
            ' otherwise, so the two markers are not drawn together.
            If D2DImpianto.PosizioneMouse_Snappato_Mostra Then
                D2DImpianto.PosizioneMouse_LCroce = 0
            Else
                D2DImpianto.PosizioneMouse_LCroce = 100
            End If
            D2DImpianto.PosizioneMouse_Mostra = True


            Select Case p_Modo

                ' These modes draw no thickness, which is the same result as Case Else.
                Case E_MODO.E_SPECCHIA, E_MODO.E_RUOTA, E_MODO.E_RUOTA_SFONDODXF, E_MODO.E_TAGLIA, E_MODO.E_INSERT_POLILINEA, E_MODO.E_CALLOUT, E_MODO.E_INSERT_PANNELLO_AREA, E_MODO.E_DRAW_GRID_LOCALE, E_MODO.E_RICONOSCI_LOCALE_DAPUNTO, E_MODO.E_RICONOSCI_LOCALE_DAPUNTI, E_MODO.E_SPECCHIA_SFONDODXF, E_MODO.E_TRASLA_SFONDODXF, E_MODO.E_COPIA_SFONDODXF, E_MODO.E_COPIA_RUOTA_SFONDODXF, E_MODO.E_COPIA_SPECCHIA_SFONDODXF, E_MODO.E_COPIA_TRASLA_SFONDODXF, E_MODO.E_RUOTA_SFONDODXFVETT, E_MODO.E_RUOTA_SFONDODXFIMG, E_MODO.E_SPECCHIA_SFONDODXFVETT, E_MODO.E_SPECCHIA_SFONDODXFIMG, E_MODO.E_TRASLA_SFONDODXFVETT, E_MODO.E_TRASLA_SFONDODXFIMG, E_MODO.E_INSERT_LOCALE, E_MODO.E_RICONOSCI_ZNR_DAPUNTO, E_MODO.E_RICONOSCI_ZNR_DAPUNTI, E_MODO.E_RICONOSCI_ZNR_DADXF, E_MODO.E_RICONOSCI_LOCALE_DADXF, E_MODO.E_INSERT_ZONANON, E_MODO.E_INSERT_SOFFITTO, E_MODO.E_INSERT_PAVIMENTIO, E_MODO.E_INSERT_COPERTURA, E_MODO.E_INSERT_COPERTURA_VETRATA, E_MODO.E_INSERT_COPERTURA_ANGOLO, E_MODO.E_COPIA, E_MODO.E_INSERT_TERMINALE_EMISSIONE_h, E_MODO.E_IMMAGINE, E_MODO.E_COLONNINA, E_MODO.E_INSERT_TETTOVERDE, E_MODO.E_ILLUMINAZIONE, E_MODO.E_INSERT_CENTRALE
                    D2DImpianto.LineaCostruzioneSpessore = 0
                Case E_MODO.E_INSERT_MURO
                    If InputSpessoreStruttura > 0 Then
                        ' Thickness is scaled by pEdificio.Scala. For example, 0.25 with Scala 100
                        ' gives 25; with no thickness set, walls, partitions and vertical
                        ' overhangs use 0.3 and glazed walls use 0.1.
                        D2DImpianto.LineaCostruzioneSpessore = InputSpessoreStruttura * pEdificio.Scala
                    Else
                        D2DImpianto.LineaCostruzioneSpessore = 0.3 * pEdificio.Scala
                    End If
                Case E_MODO.E_INSERT_TRAMEZZO
                    If InputSpessoreStruttura > 0 Then
                        D2DImpianto.LineaCostruzioneSpessore = InputSpessoreStruttura * pEdificio.Scala
                    Else
                        D2DImpianto.LineaCostruzioneSpessore = 0.3 * pEdificio.Scala
                    End If
                Case E_MODO.E_INSERT_AGGETTOV
                    If InputSpessoreStruttura > 0 Then
                        D2DImpianto.LineaCostruzioneSpessore = InputSpessoreStruttura * pEdificio.Scala
                    Else

                        D2DImpianto.LineaCostruzioneSpessore = 0.3 * pEdificio.Scala
                    End If
                Case E_MODO.E_INSERT_MURO_VETRATO
                    If InputSpessoreStruttura > 0 Then
                        D2DImpianto.LineaCostruzioneSpessore = InputSpessoreStruttura * pEdificio.Scala
                    Else
                        D2DImpianto.LineaCostruzioneSpessore = 0.1 * pEdificio.Scala
                    End If
                Case Else
                    D2DImpianto.LineaCostruzioneSpessore = 0
            End Select
        End Sub

        ''' <summary>
        ''' Draws the rubber-band line from the last clicked point to the cursor. With altro it also
        ''' draws a parallel copy offset by the plant step. With no clicks yet, it clears both point
        ''' lists and hides both lines.
        ''' </summary>
        Private Sub Input_AggiornaLineaCostruzione(ByVal xp As Single, ByVal yp As Single, Optional ByVal altro As Boolean = False)

            On Error Resume Next
            D2DImpianto.MostraDXDYCostruzione = True
            Dim x0, y0 As Single
            If pListaCLIC.Count > 0 Then

                D2DImpianto.MostraLineaCostruzione = True
                D2DImpianto.MostraLineaCostruzione2 = altro
                D2DImpianto.FromUserToPixel(pListaCLIC.Item(pListaCLIC.Count - 1).X, pListaCLIC.Item(pListaCLIC.Count - 1).Y, x0, y0)
                D2DImpianto.LineaCostruzione_Sposta(x0, y0, xp, yp)
                ' Step converted to display units. Direzione carries a sign, so flipping it moves
                ' the parallel line to the other side.
                Dim passo As Single = pImpianto.Passo * D2DImpianto.scala_e * pImpianto.Direzione
                If altro Then
                    ' The endpoints are passed ByRef and shifted in place, so the second line is
                    ' drawn from the offset points.
                    Input_CostruisciPerpendicolare(x0, y0, xp, yp, passo)
                    D2DImpianto.LineaCostruzione2_Sposta(x0, y0, xp, yp)
                End If
            Else
                D2DImpianto.ListaPuntiCollegati.Clear()
                D2DImpianto.ListaPuntiCollegati2.Clear()
                D2DImpianto.MostraLineaCostruzione = False
                D2DImpianto.MostraLineaCostruzione2 = False
            End If
        End Sub
        ''' <summary>
        ''' Moves both endpoints by passo along the unit normal (yp-y0, x0-xp). For example, a
        ''' segment from (0,0) to (10,0) gives a normal of (0,-1), and passo 5 shifts both ends by
        ''' (0,-5). A zero-length segment leaves the normal at (0,0), so nothing moves.
        ''' </summary>
        Private Sub Input_CostruisciPerpendicolare(ByRef x0 As Single, ByRef y0 As Single, ByRef xp As Single, ByRef yp As Single, ByVal passo As Single)

            On Error Resume Next
            Dim dx As Single = yp - y0
            Dim dy As Single = x0 - xp
            Dim length As Single = Sqrt(dx * dx + dy * dy)
            If length <> 0 Then
                dx /= length
                dy /= length
            End If
            x0 += dx * passo
            y0 += dy * passo
            xp += dx * passo
            yp += dy * passo
        End Sub
        Private Sub Input_CostruisciPerpendicolare2(ByVal x0 As Single, ByVal y0 As Single, ByVal xp As Single, ByVal yp As Single, ByVal passo As Single, ByRef dx As Single, ByRef dy As Single)
            On Error Resume Next
            dx = yp - y0
            dy = x0 - xp
            ' Multiplying by passo and dividing by |passo| gives the length the sign of passo. The
            ' result is a unit normal that points one way or the other, with the step size itself
            ' not applied. For example, (0,0)-(10,0) with passo -3 gives length -10 and (dx,dy) =
            ' (0,1).
            Dim length As Single = Sqrt(dx * dx + dy * dy) * passo
            length /= CSng(Abs(passo))

            If length <> 0 Then
                dx /= length
                dy /= length
            End If
        End Sub
        ''' <summary>
        ''' A polygon counts as closed when it has at least three points and the last lies within
        ''' 0.0001 of the first on both axes. For example, a triangle needs four clicks, the fourth
        ''' back on the first.
        ''' </summary>
        Public Function Input_PoligonoChiuso() As Boolean

            On Error Resume Next
            If pListaCLIC.Count > 2 Then
                If Math.Abs(pListaCLIC.Item(0).X - pListaCLIC.Item(pListaCLIC.Count - 1).X) < 0.0001 Then
                    If Math.Abs(pListaCLIC.Item(0).Y - pListaCLIC.Item(pListaCLIC.Count - 1).Y) < 0.0001 Then
                        Return True
                    End If
                End If
            End If
            Return False

        End Function
        ''' <summary>
        ''' Strips whole turns from p_Angolo and keeps its sign, giving a result between -360 and
        ''' 360. For example, 370 gives 10 and -370 gives -10, since Truncate rounds toward zero.
        ''' </summary>
        Private Function Input_TrattaAngolo() As Single
            On Error Resume Next
            Dim a As Single = p_Angolo
            a = 360.0 * Math.Truncate(a / 360.0)

            Return p_Angolo - a
        End Function
        Public Function Input_InZoom() As Boolean
            On Error Resume Next
            Select Case p_Modo


                Case E_MODO.E_ZOOM_WINDOW, E_MODO.E_ZOOM_IN
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Every mode not listed here, including other transform modes such as rotate or copy, is
        ''' treated as inserting.
        ''' </summary>
        Public Function Input_InInserimento() As Boolean

            On Error Resume Next
            Select Case p_Modo


                Case E_MODO.E_NO_INSERIMENTO, E_MODO.E_ZOOM_WINDOW, E_MODO.E_ZOOM_IN, E_MODO.E_RUOTA_SFONDODXF, E_MODO.E_TAGLIA, E_MODO.E_SPECCHIA_SFONDODXF
                    Return False
            End Select

            Return True

        End Function
        ''' <summary>
        ''' True only for the modes that insert walls, windows, ceilings, roofs, floors, green roofs
        ''' and their glazed or angled variants; every other mode gives False.
        ''' </summary>
        Public Function Input_InInserimentoConArchivio() As Boolean

            On Error Resume Next
            Select Case p_Modo

                Case E_MODO.E_INSERT_MURO, E_MODO.E_INSERT_FINESTRA, E_MODO.E_INSERT_SOFFITTO, E_MODO.E_INSERT_COPERTURA, E_MODO.E_INSERT_PAVIMENTIO, E_MODO.E_INSERT_TETTOVERDE
                    Return True
                Case E_MODO.E_INSERT_FINESTRASUP, E_MODO.E_INSERT_MURO_VETRATO, E_MODO.E_INSERT_COPERTURA_VETRATA, E_MODO.E_INSERT_COPERTURA_ANGOLO
                    Return True
                Case Else
                    Return False
            End Select
        End Function




    End Class
End Namespace
