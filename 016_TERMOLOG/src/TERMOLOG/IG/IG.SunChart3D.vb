' Builds the non-architectural parts of the 3D building view with Eyeshot: the sun-path chart, the
' compass ring, the floor-level markers, the viewport lights and clipping planes, and extruded
' solids for walls and openings. The drawing routines share one chart centre (p3DRaggio_x,
' p3DRaggio_y) and radius p3DRaggio. They append entities to a caller-owned list on the layers
' "sunchart", "direzionigeografiche" and "livelli", and draw nothing when OttimizzaPerImpianti is
' set. The light and clipping routines copy settings from pEdificio and ClGlobal.edificio straight
' into Viewport1. Wall solids come from the wall's plan polygon raised to a level height and
' extruded upward; when the two end heights differ, the block is also cut by a sloped plane.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Bralerex.XCAD2D
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

    ''' <summary>
    ''' Groups opening solids by GUID in apertureGBXML: the first call for a GUID creates its list
    ''' and every call appends, so adding the same solid twice stores it twice. On Error Resume Next
    ''' skips any failing statement, so an uninitialised dictionary produces no error.
    ''' </summary>
    Private Sub TRED_inserisciInDizionario(ByVal gUID As String, ByVal solidoApertura As Solid)
        On Error Resume Next
        If Not apertureGBXML.ContainsKey(gUID) Then apertureGBXML.Add(gUID, New List(Of Solid))
        apertureGBXML(gUID).Add(solidoApertura)
    End Sub
    ''' <summary>
    ''' All four viewport lights are first placed at (50, 50, 50). Luci(4) acts as a master switch:
    ''' when it is active, all four lights are switched off whatever Luci(0..3) say. Otherwise each
    ''' light follows its own entry. Colours are copied from entries 0 to 3 in both cases, so
    ''' pEdificio.Luci is read at indices 0 to 4.
    ''' </summary>
    Private Sub Tred_AggiornaLuci()
        On Error Resume Next
        Me.Viewport1.Light1.Position = New Point3D(50, 50, 50)
        Me.Viewport1.Light2.Position = New Point3D(50, 50, 50)
        Me.Viewport1.Light3.Position = New Point3D(50, 50, 50)
        Me.Viewport1.Light4.Position = New Point3D(50, 50, 50)

        If pEdificio.Luci(4).Attiva Then
            Me.Viewport1.Light1.Active = False
            Me.Viewport1.Light2.Active = False
            Me.Viewport1.Light3.Active = False
            Me.Viewport1.Light4.Active = False
        Else
            Me.Viewport1.Light1.Active = pEdificio.Luci(0).Attiva
            Me.Viewport1.Light2.Active = pEdificio.Luci(1).Attiva
            Me.Viewport1.Light3.Active = pEdificio.Luci(2).Attiva
            Me.Viewport1.Light4.Active = pEdificio.Luci(3).Attiva
        End If
        Me.Viewport1.Light1.Color = pEdificio.Luci(0).Colore
        Me.Viewport1.Light2.Color = pEdificio.Luci(1).Colore
        Me.Viewport1.Light3.Color = pEdificio.Luci(2).Colore
        Me.Viewport1.Light4.Color = pEdificio.Luci(3).Colore

    End Sub
    ''' <summary>
    ''' Draws twelve monthly sun paths and the hourly curves as line segments, with month and hour
    ''' labels and a translucent sphere, all centred on the chart centre. Nothing is drawn when
    ''' p3DRaggio is zero or negative.
    ''' </summary>
    Private Sub TreD_Disegna_SunChart(ByRef listaEntita As List(Of devDept.Eyeshot.Entities.Entity))
        On Error Resume Next

        If OttimizzaPerImpianti Then Exit Sub

        Dim altezzaRaggio As Single
        Dim colorelinea As Color
        Dim spessore As Single
        Dim spostamentoText As Vector2D
        Dim fText As Font

        If p3DRaggio > 0 Then
            ' Label height scales with the chart, e.g. a radius of 10 gives 0.2.
            altezzaRaggio = p3DRaggio / 50
            colorelinea = Color.Silver
            spostamentoText = New Vector2D(0, 5)
            fText = New Font("Arial", 10)

            ' Solar geometry is built from the sexagesimal latitude of the current project's
            ' municipality.
            Dim solarGeometry As New TERMOLOG.Archivi.Solare.clSole(progettoCorrente.istanzaComune.Latitudine_sessagesimale)

            ' solaraxis starts at 0, is handed to every GetSolarPathByHour call, and is then used
            ' as the index of the point where each hour label is anchored.
            Dim solaraxis As Integer
            For monthIndex As Integer = 1 To 12 'disegna le 12 curve dei mesi
                ' The building orientation is passed negated, together with the chart radius and
                ' centre, so each path is produced already placed in chart coordinates.
                Dim solarpath As List(Of Point3D) = solarGeometry.GetSolarPathByMonth(monthIndex, -pEdificio.AngoloOrientamento, p3DRaggio, p3DRaggio_x, p3DRaggio_y)

                ' June is drawn blue and December red at weight 4; every other month is silver at
                ' weight 2. Colour and weight are reassigned on each pass, so nothing carries over
                ' from the previous month.
                If monthIndex = 6 Then
                    colorelinea = Color.Blue
                    spessore = 4
                ElseIf monthIndex = 12 Then
                    colorelinea = Color.Red
                    spessore = 4
                Else
                    spessore = 2
                    colorelinea = Color.Silver
                End If
                ' Consecutive path points are joined, so a path of n points gives n - 1 segments.
                For r As Integer = 0 To solarpath.Count - 2
                    Dim ln As New Line(solarpath(r), solarpath(r + 1))
                    ln.ColorMethod = Entities.colorMethodType.byEntity
                    ln.Color = colorelinea
                    ln.LineWeight = spessore
                    ln.LineWeightMethod = Entities.colorMethodType.byEntity
                    ln.LayerName = "sunchart"
                    listaEntita.Add(ln)
                    ' For the two solstice months only, each segment gets a flat copy at z = 0,
                    ' pushed out to the rim of the chart. This yields a thick coloured tick band
                    ' on the ground ring.
                    If monthIndex = 6 Or monthIndex = 12 Then 'disegna le ore
                        'costruisce l'orario solo per i solstizzi
                        Dim raggiocorrente As Single = p3DRaggio / 26
                        Dim vx As Single = solarpath(r).X - p3DRaggio_x
                        Dim vy As Single = solarpath(r).Y - p3DRaggio_y
                        ' f rescales the point's horizontal offset from the centre to the length
                        ' p3DRaggio minus an inset. The inset is raggiocorrente/6 for June and 5/6
                        ' of raggiocorrente for December. Example with p3DRaggio 26
                        ' (raggiocorrente 1): June lands at radius 25.83 and December at 25.17.
                        ' Both therefore fall inside the ring between 25 and 26 that
                        ' TreD_Disegna_PuntiCardinali draws with the same p3DRaggio/26 width.
                        Dim f As Single = (p3DRaggio - IIf(monthIndex = 6, raggiocorrente / 6, raggiocorrente - raggiocorrente / 6)) / Math.Sqrt((vx ^ 2 + vy ^ 2))
                        vx = vx * f
                        vy = vy * f
                        Dim p1 As New Point3D(p3DRaggio_x + vx, p3DRaggio_y + vy, 0)
                        vx = solarpath(r + 1).X - p3DRaggio_x
                        vy = solarpath(r + 1).Y - p3DRaggio_y
                        f = (p3DRaggio - IIf(monthIndex = 6, raggiocorrente / 6, raggiocorrente - raggiocorrente / 6)) / Math.Sqrt((vx ^ 2 + vy ^ 2))
                        vx = vx * f
                        vy = vy * f
                        Dim p2 As New Point3D(p3DRaggio_x + vx, p3DRaggio_y + vy, 0)
                        Dim ln1 As New devDept.Eyeshot.Entities.Line(p1, p2)
                        ln1.ColorMethod = Entities.colorMethodType.byEntity
                        ln1.Color = colorelinea
                        ' Ground ticks are 3 heavier than the curve itself, e.g. 4 becomes 7.
                        ln1.LineWeight = spessore + 3
                        ln1.LineWeightMethod = Entities.colorMethodType.byEntity
                        ln1.LayerName = "sunchart"
                        listaEntita.Add(ln1)
                    End If
                Next
                ' The label goes near the middle of the path. Assigning Count - 1 divided by 2 to
                ' an Integer rounds, so 24 points give 11.5, which rounds to 12, and 25 points
                ' give 12.
                Dim indiceCentrale As Integer = solarpath.Count - 1
                indiceCentrale = indiceCentrale / 2 'prende gli indici intermedi della curva per ritrovare i vettori per calcolare i nomi
                ' The label plane's normal is the horizontal direction of that path point measured
                ' from the world origin. The text is billboarded, so on screen it always faces the
                ' viewer.
                Dim v As New Vector3D(solarpath(indiceCentrale).X, solarpath(indiceCentrale).Y, 0)
                v.Normalize()
                Dim piano As New Plane(solarpath(indiceCentrale), v)
                piano.Rotate(Math.PI, v)
                ' MonthName with abbreviation on uses the current culture's short month names,
                ' uppercased.
                Dim MonthText As New Text(piano, solarpath(indiceCentrale), MonthName(monthIndex, True).ToUpper, altezzaRaggio)
                MonthText.Billboard = True
                MonthText.Alignment = Entities.Text.alignmentType.MiddleCenter
                MonthText.LayerName = "sunchart"
                MonthText.Selectable = False
                listaEntita.Add(MonthText)
            Next
            'dischetto interno solare
            Dim s As Mesh = Mesh.CreateSphere(p3DRaggio, 24, 24, Mesh.natureType.RichSmooth)
            ' Alpha 20 keeps the sphere almost transparent. It is moved from the origin to the
            ' chart centre and cut by Plane.YX, so only the part on one side of that plane is
            ' kept.
            s.ColorMethod = Entities.colorMethodType.byEntity
            s.Color = Color.FromArgb(20, 240, 240, 240)
            s.Translate(p3DRaggio_x, p3DRaggio_y, 0)
            s.Selectable = False
            s.CutBy(Plane.YX)
            s.LayerName = "sunchart"
            listaEntita.Add(s)
            colorelinea = Color.Silver
            ' Hours 5 through 22 inclusive give 18 curves. Hours for which GetSolarPathByHour
            ' returns no points are skipped entirely, with no lines and no label.
            For hourIndex As Integer = 5 To 22 'disegna le 18 curve orarie (linee a intervalli regolari)
                Dim solarpath As List(Of Point3D) = solarGeometry.GetSolarPathByHour(hourIndex, -pEdificio.AngoloOrientamento, p3DRaggio, p3DRaggio_x, p3DRaggio_y, solaraxis)
                If solarpath.Count = 0 Then Continue For
                For r As Integer = 0 To solarpath.Count - 2
                    Dim ln As New Line(solarpath(r), solarpath(r + 1))
                    ln.ColorMethod = Entities.colorMethodType.byEntity
                    ln.LineWeight = 2
                    ln.LineWeightMethod = Entities.colorMethodType.byEntity
                    ln.Color = colorelinea
                    ln.LayerName = "sunchart"
                    listaEntita.Add(ln)
                Next
                ' Each hour label is anchored at point solaraxis of its path, using the same
                ' billboarded plane construction as the month labels.
                Dim v As New Vector3D(solarpath(solaraxis).X, solarpath(solaraxis).Y, 0)
                v.Normalize()
                Dim piano As New Plane(solarpath(solaraxis), v)
                piano.Rotate(Math.PI, v)
                Dim hourText As New Text(piano, solarpath(solaraxis), hourIndex.ToString, altezzaRaggio)
                hourText.Billboard = True
                hourText.Alignment = Entities.Text.alignmentType.MiddleCenter
                hourText.LayerName = "sunchart"
                hourText.Selectable = False
                listaEntita.Add(hourText)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Draws the compass ring with its N/E/S/W ticks and letters, and returns the radius at which
    ''' the letters sit. That radius is p3DRaggio + p3DRaggio/26 when drawing happens (26 gives 27),
    ''' otherwise plain p3DRaggio.
    ''' </summary>
    Private Function TreD_Disegna_PuntiCardinali(ByRef listaEntita As List(Of devDept.Eyeshot.Entities.Entity)) As Single
        On Error Resume Next
        Dim raggiocorrente As Single = p3DRaggio
        Dim altezzacorrente As Single = raggiocorrente / 26
        If Not OttimizzaPerImpianti Then
            If raggiocorrente > 0 Then
                Dim rg As devDept.Eyeshot.Entities.Region = devDept.Eyeshot.Entities.Region.CreateCircle(Plane.XY, p3DRaggio_x, p3DRaggio_y, p3DRaggio - altezzacorrente)
                rg.Selectable = False
                rg.LayerName = "direzionigeografiche"
                rg.Color = Color.FromArgb(50, 240, 240, 240)
                Dim p3dO_x As Single = p3DRaggio_x
                Dim p3dO_y As Single = p3DRaggio_y
                ' The outer circle is 0.03 beyond the radius and the inner circle is one ring
                ' width (radius/26) inside it. Together they frame the band where the solstice
                ' ticks fall.
                Dim e As Entities.Circle = New devDept.Eyeshot.Entities.Circle(p3dO_x, p3dO_y, 0, raggiocorrente + 0.03)
                e.Selectable = False
                e.LayerName = "direzionigeografiche"
                e.Color = Color.FromArgb(255, 0, 0, 0)
                e.LineWeightMethod = Entities.colorMethodType.byEntity
                e.LineWeight = 2
                listaEntita.Add(e)
                e = New devDept.Eyeshot.Entities.Circle(p3dO_x, p3dO_y, 0, (raggiocorrente - altezzacorrente))
                e.Selectable = False
                e.LayerName = "direzionigeografiche"
                e.LineWeightMethod = Entities.colorMethodType.byEntity
                e.LineWeight = 2
                e.Color = Color.FromArgb(255, 0, 0, 0)
                listaEntita.Add(e)

                Dim cosb As Single
                Dim sinb As Single
                ' The building orientation in degrees is converted to radians, e.g. 90 becomes
                ' π/2. It rotates the whole compass.
                Dim bb As Single = pEdificio.AngoloOrientamento * Math.PI / 180
                cosb = System.Math.Cos(bb)
                sinb = System.Math.Sin(bb)

                ' The east tick runs outward along (cos b, sin b) from the radius to the radius
                ' plus one ring width. The next tick is its mirror on the west side.
                Dim l As New Entities.Line(p3dO_x + raggiocorrente * cosb, p3dO_y + raggiocorrente * sinb, 0, p3dO_x + (raggiocorrente + altezzacorrente) * cosb, p3dO_y + (raggiocorrente + altezzacorrente) * sinb, 0)
                l.Selectable = False
                l.LayerName = "direzionigeografiche"
                listaEntita.Add(l)
                l = New devDept.Eyeshot.Entities.Line(p3dO_x - raggiocorrente * cosb, p3dO_y - raggiocorrente * sinb, 0, p3dO_x - (raggiocorrente + altezzacorrente) * cosb, p3dO_y - (raggiocorrente + altezzacorrente) * sinb, 0)
                l.Selectable = False
                l.LayerName = "direzionigeografiche"
                listaEntita.Add(l)

                ' Negating sin b turns the direction into (-sin b, cos b), perpendicular to
                ' east-west, for the north/south ticks.
                sinb = -sinb

                l = New devDept.Eyeshot.Entities.Line(p3dO_x + raggiocorrente * sinb, p3dO_y + raggiocorrente * cosb, 0, p3dO_x + (raggiocorrente + altezzacorrente) * sinb, p3dO_y + (raggiocorrente + altezzacorrente) * cosb, 0)
                l.Selectable = False
                l.LayerName = "direzionigeografiche"
                listaEntita.Add(l)
                l = New devDept.Eyeshot.Entities.Line(p3dO_x - raggiocorrente * sinb, p3dO_y - raggiocorrente * cosb, 0, p3dO_x - (raggiocorrente + altezzacorrente) * sinb, p3dO_y - (raggiocorrente + altezzacorrente) * cosb, 0)
                l.Selectable = False
                l.LayerName = "direzionigeografiche"
                listaEntita.Add(l)

                ' Letters are placed on the outer edge of the tick marks.
                raggiocorrente = raggiocorrente + altezzacorrente

                ' sin b gets its original sign back. With b = 0 the letters land at E (r, 0), W
                ' (-r, 0), S (0, -r) and N (0, r).
                sinb = -sinb

                Dim p1 As New Point3D(raggiocorrente * cosb, raggiocorrente * sinb, 0)
                p1.X += p3dO_x : p1.Y += p3dO_y
                Dim t As New Entities.Text(p1, "E", altezzacorrente)
                ' Each letter is rotated by the orientation angle about its own anchor. The
                ' alignments (TopLeft, TopRight, MiddleCenter, BottomCenter) decide which side of
                ' the anchor the glyph sits.
                t.Alignment = Entities.Text.alignmentType.TopLeft
                t.Selectable = False
                t.Rotate(bb, Vector3D.AxisZ, p1)
                t.LayerName = "direzionigeografiche"
                listaEntita.Add(t)
                p1 = New Point3D(-raggiocorrente * cosb, -raggiocorrente * sinb, 0)
                p1.X += p3dO_x : p1.Y += p3dO_y
                t = New Entities.Text(p1, "W", altezzacorrente)
                t.Alignment = Entities.Text.alignmentType.TopRight
                t.Selectable = False
                t.Rotate(bb, Vector3D.AxisZ, p1)
                t.LayerName = "direzionigeografiche"
                listaEntita.Add(t)
                p1 = New Point3D(raggiocorrente * sinb, -raggiocorrente * cosb, 0)
                p1.X += p3dO_x : p1.Y += p3dO_y
                t = New Entities.Text(p1, "S", altezzacorrente)
                t.Alignment = Entities.Text.alignmentType.MiddleCenter
                t.Selectable = False
                t.Rotate(bb, Vector3D.AxisZ, p1)
                t.LayerName = "direzionigeografiche"
                listaEntita.Add(t)
                p1 = New Point3D(-raggiocorrente * sinb, raggiocorrente * cosb, 0)
                p1.X += p3dO_x : p1.Y += p3dO_y
                t = New Entities.Text(p1, "N", altezzacorrente)
                t.Alignment = Entities.Text.alignmentType.BottomCenter
                t.Selectable = False
                t.Rotate(bb, Vector3D.AxisZ, p1)
                t.LayerName = "direzionigeografiche"
                listaEntita.Add(t)
            End If
        End If
        Return raggiocorrente
    End Function

    ''' <summary>
    ''' Marks each floor height in listahq except the first, and does nothing when there are fewer
    ''' than two heights. Each mark is a translucent rounded square of side p3DRaggio centred on the
    ''' chart, with corner radius p3DRaggio/30, raised to that height. The square goes straight into
    ''' Viewport1.Entities on layer "livelli"; the cone and text go to listaEntita.
    ''' </summary>
    Private Sub TreD_Disegna_Livelli(ByRef listaEntita As List(Of devDept.Eyeshot.Entities.Entity), ByVal vText As Vector2D, ByVal fText As Font, ByVal listahq As List(Of Single))
        If OttimizzaPerImpianti OrElse listahq.Count <= 1 Then Return
        Dim fTextLiv As Single = p3DRaggio / 60
        Dim raggiocorrente As Single = p3DRaggio
        Dim altezzacorrente As Single = raggiocorrente / 30
        'disegna i livelli di quota
        Dim cb As ConicalBar
        Dim t As Text
        Dim p1 As Point3D
        Dim p2 As Point3D

        For z As Integer = 1 To listahq.Count - 1
            Dim r As devDept.Eyeshot.Entities.Region = devDept.Eyeshot.Entities.Region.CreateRoundedRectangle(Plane.XY, p3DRaggio_x - raggiocorrente / 2, p3DRaggio_y - raggiocorrente / 2, raggiocorrente, raggiocorrente, altezzacorrente, 0, False)
            r.Translate(0, 0, listahq(z))
            r.Selectable = False
            Viewport1.Entities.Add(r, "livelli", Color.FromArgb(10, 240, 240, 240))
            ' The marker stands at the square's corner, pulled in by the corner radius. A cone
            ' runs from the level height up 0.2, with radius 0 at the bottom and 0.1 at the top.
            ' The label is anchored 0.2 higher. Example: level 3 gives a cone from 3.00 to 3.20
            ' and text "3.00" hanging from 3.40.
            p1 = New Point3D(p3DRaggio_x + raggiocorrente / 2 - altezzacorrente, p3DRaggio_y + raggiocorrente / 2 - altezzacorrente, listahq(z))
            p2 = p1.Clone
            p2.Z += 0.2
            cb = New Entities.ConicalBar(p1, p2, 0, 0.1, 12)
            cb.ColorMethod = Entities.colorMethodType.byEntity
            cb.Color = Color.Silver
            cb.Selectable = False
            cb.LayerName = "livelli"
            listaEntita.Add(cb)
            p2 = p2.Clone
            p2.Z += 0.2

            ' "N2" formats with two decimals in the current culture, so the separator may be a
            ' comma.
            t = New Text(p2, listahq(z).ToString("N2"), fTextLiv)
            t.Alignment = Entities.Text.alignmentType.TopCenter
            t.Billboard = True
            t.Selectable = False
            t.LayerName = "livelli"
            listaEntita.Add(t)
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the six viewport clipping planes from the building's section planes. Each plane is
    ''' cancelled and deactivated, then entries 0 to 5 of PianiDiTAglio are mapped by index to
    ''' ClippingPlane1..6. Entries past the sixth are computed but match no Case, so they have no
    ''' effect.
    ''' </summary>
    Private Sub TRED_AggiornaClipping()
        On Error Resume Next
        Viewport1.ClippingPlane1.Cancel()
        Viewport1.ClippingPlane2.Cancel()
        Viewport1.ClippingPlane3.Cancel()
        Viewport1.ClippingPlane4.Cancel()
        Viewport1.ClippingPlane5.Cancel()
        Viewport1.ClippingPlane6.Cancel()
        ' With no section-plane list, the method stops right after the Cancel calls, leaving
        ' Active flags and the display as they were.
        If Viewport1 Is Nothing OrElse ClGlobal.edificio.PianiDiTAglio Is Nothing Then Exit Sub
        Viewport1.ClippingPlane1.Active = False
        Viewport1.ClippingPlane2.Active = False
        Viewport1.ClippingPlane3.Active = False
        Viewport1.ClippingPlane4.Active = False
        Viewport1.ClippingPlane5.Active = False
        Viewport1.ClippingPlane6.Active = False
        Dim piano As Plane

        For pianoindex As Integer = 0 To ClGlobal.edificio.PianiDiTAglio.Count - 1
            Dim pianoclipping As PianoDiSezione = ClGlobal.edificio.PianiDiTAglio(pianoindex)
            ' CalcolaPiano is called before the origin and normal are read, so the plane is built
            ' from freshly computed values. Inverti flips the normal, which changes the side that
            ' gets clipped.
            pianoclipping.CalcolaPiano()
            piano = New Plane(New Point3D(pianoclipping.OrigineX, pianoclipping.OrigineY, pianoclipping.OrigineZ), New Vector3D(pianoclipping.Nx, pianoclipping.Ny, pianoclipping.Nz))
            If pianoclipping.Inverti Then piano.Flip()
            Select Case pianoindex
                Case 0
                    Me.Viewport1.ClippingPlane1.Plane = piano
                    Me.Viewport1.ClippingPlane1.Active = pianoclipping.Attivo
                Case 1
                    Me.Viewport1.ClippingPlane2.Plane = piano
                    Me.Viewport1.ClippingPlane2.Active = pianoclipping.Attivo
                Case 2
                    Me.Viewport1.ClippingPlane3.Plane = piano
                    Me.Viewport1.ClippingPlane3.Active = pianoclipping.Attivo
                Case 3
                    Me.Viewport1.ClippingPlane4.Plane = piano
                    Me.Viewport1.ClippingPlane4.Active = pianoclipping.Attivo
                Case 4
                    Me.Viewport1.ClippingPlane5.Plane = piano
                    Me.Viewport1.ClippingPlane5.Active = pianoclipping.Attivo
                Case 5
                    Me.Viewport1.ClippingPlane6.Plane = piano
                    Me.Viewport1.ClippingPlane6.Active = pianoclipping.Attivo
            End Select
            pianoclipping = Nothing

        Next

        ' Regen rebuilds the entity graphics and Invalidate schedules a repaint, so the new
        ' clipping shows at once.
        Me.Viewport1.Entities.Regen()
        Me.Viewport1.Invalidate()
    End Sub

    ''' <summary>
    ''' Returns the entità3d field itself, so callers share the same list.
    ''' </summary>
    Public Function get3dìDEntities() As List(Of Entity)
        On Error Resume Next
        Return Me.entità3d
    End Function
    ''' <summary>
    ''' Wraps a 3D point outline in a PolygonalRegion so it can be extruded.
    ''' </summary>
    Private Function Tred_GetRegion(ByVal points As Point3D()) As PolygonalRegion
        On Error Resume Next
        Dim region2d As New PolygonalRegion(points)

        Return (region2d)
    End Function
    ''' <summary>
    ''' Same as the 3D overload, for outlines given as 2D points.
    ''' </summary>
    Private Function Tred_GetRegion(ByVal points As Point2D()) As PolygonalRegion
        On Error Resume Next
        Dim region2d As New PolygonalRegion(points)

        Return (region2d)
    End Function
    ''' <summary>
    ''' Extrudes the outline along the given vector; the default tolerance is 0.
    ''' </summary>
    Private Function Tred_GetSolido(ByVal points As Point3D(), ByVal amount As Vector3D, Optional ByVal tolerance As Double = 0) As Solid
        On Error Resume Next
        Dim region2d As PolygonalRegion = Tred_GetRegion(points)
        Return region2d.ExtrudeAsSolid(amount, tolerance)
    End Function
    ''' <summary>
    ''' Extrudes a 2D outline by the x, y, z components given separately.
    ''' </summary>
    Private Function Tred_GetSolido(ByVal points As Point2D(), ByVal x As Double, ByVal y As Double, ByVal z As Double, Optional ByVal tolerance As Double = 0) As Solid
        On Error Resume Next
        Dim region2d As PolygonalRegion = Tred_GetRegion(points)
        Return region2d.ExtrudeAsSolid(x, y, z, tolerance)
    End Function
    ''' <summary>
    ''' Builds the wall solid from its plan polygon placed at level height hq. With DimensioniAuto
    ''' it is extruded by himp. When H1 and H2 differ by more than 0.01, it is extruded to the
    ''' taller height and cut by a sloped plane. Otherwise it is extruded by H1.
    ''' </summary>
    Private Function Tred_GetSolidoMuro(ByVal muro As Struttura, ByVal hq As Single, ByVal himp As Single) As Solid
        On Error Resume Next

        Dim punti3d As New List(Of Point3D)
        If muro.Grafica.Polig.Count > 0 Then
            For pindex As Integer = 0 To muro.Grafica.Polig.Count - 1
                Dim p As PointF = muro.Grafica.Polig.Item(pindex)
                punti3d.Add(New Point3D(p.X, p.Y, hq))
            Next
        End If

        Dim pOldBase1 As WW.Math.Point2D, pOldBase2 As WW.Math.Point2D, pOldTetto1 As WW.Math.Point2D, pOldTetto2 As WW.Math.Point2D
        muro.GetVertex(pOldBase1, pOldBase2, pOldTetto1, pOldTetto2)
        ' Base1 is averaged with Tetto2, and Base2 with Tetto1, to get the two end midpoints of
        ' the wall axis. larghezzaMuro is their distance, e.g. midpoints (0,0) and (4,0) give 4.
        Dim pOldMid1x As Single = (pOldBase1.X + pOldTetto2.X) / 2
        Dim pOldMid1y As Single = (pOldBase1.Y + pOldTetto2.Y) / 2
        Dim pOldMid2x As Single = (pOldBase2.X + pOldTetto1.X) / 2
        Dim pOldMid2y As Single = (pOldBase2.Y + pOldTetto1.Y) / 2
        Dim larghezzaMuro As Single = Math.Sqrt((pOldMid2x - pOldMid1x) ^ 2 + (pOldMid2y - pOldMid1y) ^ 2)

        Dim solidoMuro As Solid
        If muro.DimensioniAuto Then
            solidoMuro = Tred_GetSolido(punti3d.ToArray, Vector3D.AxisZ * himp)
        Else
            If Math.Abs(muro.H1 - muro.H2) > 0.01 Then
                solidoMuro = Tred_GetSolido(punti3d.ToArray, Vector3D.AxisZ * Math.Max(muro.H1, muro.H2))

                ' The cut-plane normal comes from the height difference over the wall length.
                ' Example with H1 = 3, H2 = 2, length 4 along X: alfa = atan(0.25), lato3d = √17,
                ' and v = (1, 0, 4) before normalising. That normal is perpendicular to the slope
                ' line (4, 0, -1) falling from height 3 at end 1 to height 2 at end 2.
                Dim alfa As Single = Math.Atan((muro.H1 - muro.H2) / larghezzaMuro)
                Dim lato3d As Single = Math.Sqrt(larghezzaMuro ^ 2 + (muro.H2 - muro.H1) ^ 2)
                Dim v As New Vector3D(lato3d * Math.Sin(alfa) * (pOldMid2x - pOldMid1x) / larghezzaMuro, lato3d * Math.Sin(alfa) * (pOldMid2y - pOldMid1y) / larghezzaMuro, lato3d * Math.Cos(alfa))
                v.Normalize()
                ' The plane passes through the Base2 corner at height hq + H2, so the cut surface
                ' meets end 2 at height H2.
                Dim p3d As New Plane(New Point3D(pOldBase2.X, pOldBase2.Y, hq + muro.H2), v)
                p3d.Translate(0.0001, 0.0001, 0.0001)
                solidoMuro.CutBy(p3d)
            Else
                solidoMuro = Tred_GetSolido(punti3d.ToArray, Vector3D.AxisZ * muro.H1)
            End If

        End If

        Return solidoMuro
    End Function

End Class
End Namespace
