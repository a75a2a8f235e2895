' Rebuilds the Eyeshot 3D scene of the building from its levels and structures. Each visible
' structure on each level becomes one or more Eyeshot entities (extruded solids, bars, imported
' OBJ models, vertex points, labels), and these are collected in entità3d. Walls, floors, ceilings
' and roofs have their openings cut out by boolean difference, and the cutter solids are recorded
' per host GUID in apertureGBXML. Levels are stacked through origineY3D, which is either
' accumulated from level heights or taken from each level's own Quota when QuoteLibere is set;
' z_3d tracks the top of the current level, which ceiling openings use. entità3dDizionario maps
' each structure GUID to its index in entità3d; because the viewport is cleared and entità3d is
' added first in a single AddRange, those indices are also positions in Viewport1.Entities. After
' the structures, the scene's bounding box sizes a ground plate, and the level markers, cardinal
' points, sun chart, view, lights and camera are then refreshed.
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports System.IO
Imports System.Math

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl


#Region "3D_Eyeshot"

    ''' <summary>
    ''' Redraws the whole 3D view from the model; forza draws even when Viewport1 is hidden. Every
    ''' call rebuilds all geometry from scratch. Several branches also write back into the model
    ''' while drawing: panels lose a GUIDMadre that points nowhere, parapets get their Punti
    ''' rebuilt, and zero heights or thicknesses of collectors, bases and skylights are replaced by
    ''' small defaults.
    ''' </summary>
    Private Sub TreD_Disegna_EyeShot(Optional ByVal forza As Boolean = False)

        ' Leaves before anything is cleared, so the previous scene stays on screen while pEsciDa3D
        ' is set.
        If pEsciDa3D Then Exit Sub
        ' Fresh per-host lists of opening cutters. The reset comes before the visibility check, so
        ' a call that then exits without drawing still loses the lists from the previous draw.
        ' Roof and wall branches read the last entry of a host's list right after calling
        ' TRED_inserisciInDizionario, so that call and this dictionary must stay in step.
        apertureGBXML = New Generic.Dictionary(Of String, Generic.List(Of Solid))
        ' The heat-loss calculation and the lights run before the visibility test, so they are
        ' refreshed on every call, including calls that stop without drawing.
        Dispersioni_Calcola()
        Tred_AggiornaLuci()

        Viewport1.ActiveViewport.ViewCubeIcon.ShowRing = False

        'controllo se è visibile
        If Not forza AndAlso Not Viewport1.Visible Or pEdificio Is Nothing Then Exit Sub

        'inizializzazione
        entità3dDizionario = New Generic.Dictionary(Of String, Integer)
        ' At this point the visibility check has passed. VB gives AndAlso priority over Or, so
        ' that check exits when pEdificio is Nothing whatever forza is, or when the viewport is
        ' hidden and forza is False. entità3dDizionario has just been replaced, and the viewport's
        ' entities, labels and materials are wiped here. Everything below is appended to an empty
        ' scene, which keeps the indices stored in entità3dDizionario equal to positions in
        ' Viewport1.Entities.
        Viewport1.Entities.Clear()
        Viewport1.ActiveViewport.Labels.Clear()
        Viewport1.Materials.Clear()

        ' Lets Eyeshot hide labels automatically, since every structure may add one when names are
        ' shown.
        Viewport1.ActiveViewport.AutoHideLabels = True

        Dim struttura As Archivi.ElementiGrafici.Struttura
        ' Screen offset (0, 10) given to every LeaderAndText label below, so the text sits above
        ' its anchor point.
        Dim d As New devDept.Geometry.Vector2D(0, 10)
        Dim e, enter As Boolean
        ' Label font; a new one is created at the start of each level.
        Dim descright As System.Drawing.Font = Nothing

        ' Frame colours for library windows and skylights: c3Dstanza is used when the library
        ' entry has TelaioLegno set, c3Dgrad otherwise.
        Dim c3Dstanza As Color = Color.FromArgb(206, 175, 134)
        Dim c3Dgrad As Color = Color.FromArgb(144, 172, 203)
        ' op3D is the alpha of the fallback bridge colours and of cpontiOR.
        Dim op3D As Single = 127
        Dim trasp3D As Single = 60
        ' In solid mode the user opacity becomes the alpha of both frame colours and of op3D, so
        ' bridge and glass colours follow it as well. Otherwise the frame colours stay opaque and
        ' op3D keeps 127.
        If pEdificio.My_Settings_TREDSolido Then
            c3Dstanza = Color.FromArgb(pEdificio.My_Settings_TREDOpacità, c3Dstanza.R, c3Dstanza.G, c3Dstanza.B)
            c3Dgrad = Color.FromArgb(pEdificio.My_Settings_TREDOpacità, c3Dgrad.R, c3Dgrad.G, c3Dgrad.B)
            op3D = pEdificio.My_Settings_TREDOpacità
            trasp3D = pEdificio.My_Settings_TREDOpacità
        End If

        Dim cpontiVS As Color
        Dim cpontiSL As Color
        ' Bridge colours for windows (cpontiVS) and skylights (cpontiSL) come from the wizard when
        ' a project with a wizard is loaded. Without one, both fall back to the same purple with
        ' alpha op3D.
        If Archivi.ClGlobal.prog IsNot Nothing AndAlso Archivi.ClGlobal.prog.Wizard IsNot Nothing Then
            cpontiVS = Archivi.ClGlobal.prog.Wizard.IG_Ponti_Serramenti_colore
            cpontiSL = Archivi.ClGlobal.prog.Wizard.IG_Ponti_Lucernari_colore
        Else
            cpontiVS = Color.FromArgb(CInt(op3D), 153, 51, 204)
            cpontiSL = Color.FromArgb(CInt(op3D), 153, 51, 204)
        End If

        ' cpontiOR colours glass panes and curved walls; it never comes from the wizard.
        Dim cpontiOR As Color = Color.FromArgb(CInt(op3D), 153, 51, 204)
        ' Opaque brown for the plain door-style frames, their panels and their handles.
        Dim cLegnoFineste As Color = Color.FromArgb(90, 52, 33)

        ' origineY3D is the Z of the current level's base. Branches that lift it temporarily
        ' (holes, walls, curved walls) must put it back before the next structure, or every
        ' following structure on the level is shifted.
        Dim origineY3D As Single
        ' Level height obtained from Livelli_GetHimp; it sizes vertical bridges, holes, ceiling
        ' bridges and auto-height curved walls.
        Dim HImpianto As Single

        ' The four corners of a hole's vertical rectangle, rebuilt for each hole.
        Dim PuntiForo(3) As devDept.Geometry.Point3D

        Dim Geometria As devDept.Eyeshot.Entities.Solid = Nothing
        ' Result array of the last Solid.Difference for library windows in walls; it is Nothing
        ' when the difference fails.
        Dim GeometriaS() As devDept.Eyeshot.Entities.Solid = Nothing
        Dim strutturesegmenti As List(Of Archivi.ElementiGrafici.Struttura)
        Dim entitamp As List(Of Entity)
        Dim c3dstrutturebit As Color = Color.FromArgb(Archivi.ClGlobal.edificio.My_Settings_AttenuaSfondo_Colore, Archivi.ClGlobal.edificio.My_Settings_AttenuaSfondo_Colore, Archivi.ClGlobal.edificio.My_Settings_AttenuaSfondo_Colore)
        Dim eseguitotred As New Generic.Dictionary(Of String, Boolean)
        Dim attenuasfondo As Boolean = Archivi.ClGlobal.edificio.My_Settings_AttenuaSfondo
        Dim elencoQuote As New Generic.List(Of Single)

        'Creo delle liste temp in modo che il findgui sia veloce
        pEdificio.creaListe()

        ' Entities are gathered here and pushed to the viewport in one AddRange after all levels.
        ' This is why entità3dDizionario can record a structure's future index as entità3d.Count
        ' at insertion time.
        entità3d = New Generic.List(Of Entity)

        origineY3D = 0

        ' In plant mode the riser dictionaries are prepared once before the levels. The per-level
        ' plant entities are drawn inside the loop and the risers after it.
        If OttimizzaPerImpianti Then
            p_Disegno.PreparaDizionariMontanti(pImpianto)
        End If

        Dim NumLiv, ucorr As Integer
        Dim keyS As String
        Dim mysk As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim mysk2 As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim lungf, eookd As Single
        Dim geoF As devDept.Eyeshot.Entities.Mesh
        Dim dx, dy, dz As Single
        Dim heightp As Single
        Dim objDaB As Solid
        Dim listatesti As List(Of devDept.Geometry.Point2D)
        Dim paarxs, paarys, paarxe, paarye As Single
        Dim dirInput, kn2, kn As devDept.Geometry.Vector3D
        Dim paardh As Single
        Dim putente As devDept.Eyeshot.Labels.LeaderAndText
        Dim myBar3D As List(Of devDept.Geometry.Point3D)
        Dim str As Archivi.ElementiGrafici.Struttura
        Dim objDaA As Solid
        Dim objT As Solid
        Dim xi, yi As Single
        Dim p1s As devDept.Geometry.Vector3D
        Dim str3D As Archivi.ElementiGrafici.Struttura
        Dim geoCass As devDept.Eyeshot.Entities.Mesh
        Dim transcass As Solid
        Dim bar2 As Bar
        Dim q_pav As Single
        Dim z_3d As Single
        Dim c As Color
        ' Filled by struttura.GetVertex with the four corners of a linear element's outline. ck1
        ' with ck4 and ck2 with ck3 are paired to find the two ends of the axis.
        Dim ck1, ck2, ck3, ck4 As WW.Math.Point2D
        Dim Punti3D() As devDept.Geometry.Point3D
        Dim poliInternFFralliC() As devDept.Geometry.Point3D
        Dim puntiCass() As devDept.Geometry.Point3D
        Dim kangle As Single
        Dim VersoreNormaleScala As Single
        ' Output arrays of Mesh.SplitBy for two-leaf shading. They are reused from one window to
        ' the next and tested for Nothing and length before use.
        Dim zebre() As devDept.Eyeshot.Entities.Mesh
        Dim zebrec() As devDept.Eyeshot.Entities.Mesh

        'loop dei livelli
        For NumLiv = 0 To pEdificio.Livelli.Count - 1
            ' HImpianto is the level's plant height. q_pav is passed to Livelli_GetHimp and later
            ' used for the hPav - q_pav lift of holes and walls, so its value is whatever that
            ' call leaves in it.
            HImpianto = Livelli_GetHimp(NumLiv, q_pav, 0)
            ' z_3d adds hNetta + hSof for every level, including levels skipped just below.
            ' Without QuoteLibere it is the top of the current level as used by ceiling openings.
            ' Example: levels with hNetta 2.7 and hSof 0.3 give 3.0 on level 0 and 6.0 on level 1,
            ' plus any separation.
            z_3d += (pEdificio.Livelli.Item(NumLiv).hNetta + pEdificio.Livelli.Item(NumLiv).hSof)
            ' In single-level mode the other levels are skipped. Continue For also skips the
            ' end-of-level increment of origineY3D, so without QuoteLibere the drawn level starts
            ' at Z 0.
            If p3dSoloPianoCorrente AndAlso NumLiv <> Livelli_LivelloCorrente() Then
                Continue For
            End If

            ' Per-level reset of the label polygon and of the room solid that
            ' Dispersioni_CalcolaLocaleConCopertura hands back.
            listatesti = Nothing
            objDaA = Nothing

            ' Labels appear only when names are enabled and the view is not in plant mode.
            Dim mostrano As Boolean = pEdificio.My_Settings_TREDNomi And Not OttimizzaPerImpianti

            descright = New System.Drawing.Font("Segoe ui", 8.25)

            ' With free heights each level starts at its own Quota minus hPav, independent of the
            ' levels below, and z_3d becomes that base plus hNetta + hSof. Separation adds NumLiv
            ' × TREDSepara / 10 to both; for example, TREDSepara 20 on level 2 adds 4. The
            ' end-of-level increments are overwritten here at the next level.
            If pEdificio.QuoteLibere Then
                origineY3D = pEdificio.Livelli.Item(NumLiv).Quota - pEdificio.Livelli.Item(NumLiv).hPav
                z_3d = origineY3D
                z_3d += (pEdificio.Livelli.Item(NumLiv).hNetta + pEdificio.Livelli.Item(NumLiv).hSof)
                If pEdificio.My_Settings_TREDSeparare Then
                    origineY3D += (NumLiv * Archivi.ClGlobal.edificio.My_Settings_TREDSepara) / 10
                    z_3d += (NumLiv * Archivi.ClGlobal.edificio.My_Settings_TREDSepara) / 10
                End If
            End If

            ' Plant entities for this level are placed at the level floor, origineY3D + hPav, and
            ' join the same list as the building entities.
            If OttimizzaPerImpianti Then
                p_Disegno.PreparaDizionari(pImpianto)
                entitamp = p_Disegno.disegna3D(pImpianto, pEdificio.Livelli(NumLiv).Nome, Viewport1, origineY3D + pEdificio.Livelli(NumLiv).hPav, D2DImpianto)
                entità3d.AddRange(entitamp.ToArray())
            End If

            ' One base height per drawn level, later passed to TreD_Disegna_Livelli for the level
            ' markers.
            elencoQuote.Add(origineY3D)

            ' Each branch below either appends entities for the structure or uses Continue For
            ' when the structure's layer is hidden or its outline is empty.
            For ucorr = 0 To pEdificio.Livelli.Item(NumLiv).Strutture.Count - 1

                struttura = pEdificio.Livelli.Item(NumLiv).Strutture.Item(ucorr)

                Select Case struttura.Tipo
                    ' Photovoltaic panel: a 5 cm slab lying on its level floor or on its host
                    ' structure, tilted by AngoloRotazione.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PannelloFotovoltaico

                        If Not pEdificio.Layers.LayerVisibile("PannelliFotovoltaici") Then Continue For

                        Dim vuotopf As Boolean

                        ' Outlines with fewer than three points, or with an area below 0.01, count
                        ' as empty and are skipped. The same test guards most of the polygon-based
                        ' types below.
                        If struttura.Grafica.Punti.Count > 2 Then
                            vuotopf = struttura.Grafica.GetPoligono().GetArea() < 0.01
                        Else
                            vuotopf = True
                        End If

                        If vuotopf Then Continue For

                        ' listatesti holds the panel's 2D outline; the label later reads its
                        ' points 2 and 3.
                        listatesti = TreD_Creapoligono(struttura)

                        ' p1s runs along the first edge of the outline and serves as the tilt
                        ' axis.
                        p1s = New devDept.Geometry.Vector3D(listatesti(1).X - listatesti.Item(0).X, listatesti(1).Y - listatesti.Item(0).Y, 0)

                        ' The panel is extruded 0.05 up from Z 0 and then moved into place.
                        objT = Tred_GetSolido(listatesti.ToArray, 0, 0, 0.05, 0)

                        ' Without a valid host, the panel's bottom is set at base + hPav +
                        ' Altezza, and a GUIDMadre that points to a missing structure is cleared
                        ' in the model.
                        If struttura.GUIDMadre = "" OrElse Not pEdificio.dizionarioStrutture.ContainsKey(struttura.GUIDMadre) Then
                            objT.Translate(0, 0, origineY3D + pEdificio.Livelli.Item(NumLiv).hPav + struttura.Altezza)
                            struttura.GUIDMadre = ""
                        Else
                            Dim struttura_madre As Archivi.ElementiGrafici.Struttura = pEdificio.dizionarioStrutture(struttura.GUIDMadre)
                            ' On a host, the panel is raised to the top of the level (hPav +
                            ' hNetta + hSof), plus Altezza, plus the host's height at the panel's
                            ' first point as returned by GetAltezzaAtXY.
                            Dim esponente As Single = pEdificio.dizionarioStrutture(struttura.GUIDMadre).Grafica.GetAltezzaAtXY(struttura.Grafica.Punti.Item(0).X, struttura.Grafica.Punti.Item(0).Y)
                            objT.Translate(0, 0, origineY3D + pEdificio.Livelli.Item(NumLiv).hPav + pEdificio.Livelli.Item(NumLiv).hNetta + pEdificio.Livelli.Item(NumLiv).hSof + struttura.Altezza + esponente)

                            Dim p2 As New devDept.Geometry.Vector3D(listatesti.Item(listatesti.Count - 1).X - listatesti.Item(0).X, listatesti.Item(listatesti.Count - 1).Y - listatesti.Item(0).Y, 0)
                            ' When the outline winds clockwise, the cross product of the first and
                            ' last edges has a negative Z, so the axis is reversed. The same
                            ' AngoloRotazione then tilts the panel the same way whichever
                            ' direction it was drawn in.
                            If devDept.Geometry.Vector3D.Cross(p1s, p2).Z < 0 Then
                                p1s = p1s * (-1)
                            End If
                        End If

                        ' The pivot is the first outline point at the slab's bottom, so the tilt
                        ' hinges on the first edge.
                        Dim p_origine As New devDept.Geometry.Point3D(struttura.Grafica.Punti.Item(0).X, struttura.Grafica.Punti.Item(0).Y, objT.BoxMin.Z)
                        ' Disegna_GetGrafica is relied on to set c to the structure's display
                        ' colour; c is read right after in every branch.
                        Disegna_GetGrafica(struttura, c)
                        objT.Selected = struttura.Grafica.Selezionata
                        objT.Selectable = Not struttura.Grafica.Bloccato
                        ' Degrees to radians: 30° becomes 30 × π / 180 ≈ 0.524 rad.
                        objT.Rotate((struttura.Grafica.AngoloRotazione * Math.PI) / 180, p1s, p_origine)

                        ' The index recorded is entità3d.Count before Add, which is the position
                        ' the new entity will take. An existing key keeps its first index, so a
                        ' GUID points to the first entity drawn for it.
                        If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                            entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                        End If

                        entità3d.Add(objT)

                        ' Err is checked after Add; a nonzero Err.Number removes the entity just
                        ' added.
                        If Err.Number Then
                            entità3d.Remove(objT)
                        End If

                        ' EntityData, colour method and colour are set on the last entity in the
                        ' list. EntityData carries the model structure, so a pick in the viewport
                        ' can be traced back to it.
                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d.Item(entità3d.Count - 1).Color = c

                        If mostrano Then
                            ' The label is anchored at the middle of the outline edge from point 2
                            ' to point 3, at level height plus thickness, so the outline needs at
                            ' least four points.
                            putente = New devDept.Eyeshot.Labels.LeaderAndText((listatesti.Item(2).X + listatesti.Item(3).X) / 2, (listatesti.Item(2).Y + listatesti.Item(3).Y) / 2, origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta + struttura.Spessore, struttura.Codice, descright, Color.Black, d)
                            putente.Alignment = ContentAlignment.BottomCenter
                            Viewport1.ActiveViewport.Labels.Add(putente)
                        End If

                    ' Solar thermal panel: same construction, placement and tilt as the
                    ' photovoltaic panel; only the layer differs.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PannelloTermico

                        If Not pEdificio.Layers.LayerVisibile("PannelliTermici") Then Continue For

                        Dim vuotopt As Boolean

                        If struttura.Grafica.Punti.Count > 2 Then
                            vuotopt = struttura.Grafica.GetPoligono().GetArea() < 0.01
                        Else
                            vuotopt = True
                        End If

                        If vuotopt Then Continue For

                        listatesti = TreD_Creapoligono(struttura)

                        p1s = New devDept.Geometry.Vector3D(listatesti(1).X - listatesti.Item(0).X, listatesti(1).Y - listatesti.Item(0).Y, 0)

                        objT = Tred_GetSolido(listatesti.ToArray, 0, 0, 0.05, 0)

                        If struttura.GUIDMadre = "" OrElse Not pEdificio.dizionarioStrutture.ContainsKey(struttura.GUIDMadre) Then
                            objT.Translate(0, 0, origineY3D + pEdificio.Livelli.Item(NumLiv).hPav + struttura.Altezza)
                            struttura.GUIDMadre = ""
                        Else
                            Dim struttura_madre As Archivi.ElementiGrafici.Struttura = pEdificio.dizionarioStrutture(struttura.GUIDMadre)
                            Dim esponente As Single = pEdificio.dizionarioStrutture(struttura.GUIDMadre).Grafica.GetAltezzaAtXY(struttura.Grafica.Punti.Item(0).X, struttura.Grafica.Punti.Item(0).Y)
                            objT.Translate(0, 0, origineY3D + pEdificio.Livelli.Item(NumLiv).hPav + pEdificio.Livelli.Item(NumLiv).hNetta + pEdificio.Livelli.Item(NumLiv).hSof + struttura.Altezza + esponente)

                            Dim p2 As New devDept.Geometry.Vector3D(listatesti.Item(listatesti.Count - 1).X - listatesti.Item(0).X, listatesti.Item(listatesti.Count - 1).Y - listatesti.Item(0).Y, 0)
                            If devDept.Geometry.Vector3D.Cross(p1s, p2).Z < 0 Then
                                p1s = p1s * (-1)
                            End If
                        End If

                        Dim p_origine As New devDept.Geometry.Point3D(struttura.Grafica.Punti.Item(0).X, struttura.Grafica.Punti.Item(0).Y, objT.BoxMin.Z)
                        Disegna_GetGrafica(struttura, c)
                        objT.Selected = struttura.Grafica.Selezionata
                        objT.Selectable = Not struttura.Grafica.Bloccato
                        objT.Rotate((struttura.Grafica.AngoloRotazione * Math.PI) / 180, p1s, p_origine)

                        If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                            entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                        End If

                        entità3d.Add(objT)

                        If Err.Number Then
                            entità3d.Remove(objT)
                        End If

                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d.Item(entità3d.Count - 1).Color = c

                        If mostrano Then
                            putente = New devDept.Eyeshot.Labels.LeaderAndText((listatesti.Item(2).X + listatesti.Item(3).X) / 2, (listatesti.Item(2).Y + listatesti.Item(3).Y) / 2, origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta + struttura.Spessore, struttura.Codice, descright, Color.Black, d)
                            putente.Alignment = ContentAlignment.BottomCenter
                            Viewport1.ActiveViewport.Labels.Add(putente)
                        End If

                    ' Horizontal thermal bridge: a thin bar between the structure's first two
                    ' points. It is filtered by the ceiling layer or the floor layer according to
                    ' PonteSoffitto.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PonteTermicoOrizzontale
                        If struttura.PonteSoffitto Then
                            If Not pEdificio.Layers.LayerVisibile("PontiTermici_OrizzontaliS") Then Continue For
                        Else
                            If Not pEdificio.Layers.LayerVisibile("PontiTermici_Orizzontali") Then Continue For
                        End If

                        ' With automatic sizes both ends share one height: the plant height above
                        ' the base for ceiling bridges, the base itself otherwise. Manual sizes
                        ' give each end its own height, H1 and H2, above the base. Example: base
                        ' 3.0, H1 0.2, H2 0.5 gives a bar rising from 3.2 to 3.5.
                        If struttura.DimensioniAuto Then
                            If struttura.PonteSoffitto Then
                                dx = origineY3D + HImpianto
                                dy = dx
                            Else
                                dx = origineY3D
                                dy = dx
                            End If
                        Else
                            dx = struttura.H1 + origineY3D
                            dy = struttura.H2 + origineY3D
                        End If
                        ' Bar from (x0, y0, dx) to (x1, y1, dy) with radius 0.03 and 4 slices.
                        bar2 = New Bar(struttura.Grafica.Punti.Item(0).X, struttura.Grafica.Punti.Item(0).Y, dx, struttura.Grafica.Punti.Item(1).X, struttura.Grafica.Punti.Item(1).Y, dy, 0.03, 4)
                        bar2.Selected = struttura.Grafica.Selezionata
                        bar2.Selectable = Not struttura.Grafica.Bloccato
                        bar2.ColorMethod = colorMethodType.byEntity
                        bar2.LineWeight = 0.1
                        bar2.LineWeightMethod = colorMethodType.byEntity

                        Disegna_GetGrafica(struttura, c)

                        If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                            entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                        End If

                        entità3d.Add(bar2)

                        If Err.Number Then
                            entità3d.Remove(bar2)
                        End If

                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d.Item(entità3d.Count - 1).Color = c

                        If mostrano Then
                            ' Label at the bar's plan midpoint, half a level height above the
                            ' base.
                            putente = New devDept.Eyeshot.Labels.LeaderAndText(((struttura.Grafica.Punti.Item(0).X + struttura.Grafica.Punti.Item(1).X) / 2), ((struttura.Grafica.Punti.Item(0).Y + struttura.Grafica.Punti.Item(1).Y) / 2), origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta / 2, struttura.Codice, descright, Color.Black, d)
                            putente.Alignment = ContentAlignment.BottomCenter
                            Viewport1.ActiveViewport.Labels.Add(putente)
                        End If

                    ' Vertical thermal bridge: a bar standing on the structure's first point.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PonteTermicoVerticale

                        If Not pEdificio.Layers.LayerVisibile("PontiTermici_Verticali") Then Continue For

                        ' The top of the bar is the plant height, or the user's manual value,
                        ' above the base; it is then raised by HSotto like the bottom. Example:
                        ' base 0, HImpianto 2.7, HSotto 0.3 gives a bar from 0.3 to 3.0.
                        If Not struttura.MisuraManuale Then
                            dx = origineY3D + HImpianto
                        Else
                            dx = origineY3D + struttura.ValoreManualeUtente
                        End If

                        dx += struttura.HSotto

                        bar2 = New Bar(struttura.Grafica.Punti.Item(0).X, struttura.Grafica.Punti.Item(0).Y, origineY3D + struttura.HSotto, struttura.Grafica.Punti.Item(0).X, struttura.Grafica.Punti.Item(0).Y, dx, 0.03, 4)
                        bar2.Selected = struttura.Grafica.Selezionata
                        bar2.Selectable = Not struttura.Grafica.Bloccato
                        bar2.ColorMethod = colorMethodType.byEntity
                        bar2.LineWeight = 0.1
                        bar2.LineWeightMethod = colorMethodType.byEntity

                        Disegna_GetGrafica(struttura, c)

                        If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                            entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                        End If

                        entità3d.Add(bar2)

                        If Err.Number Then
                            entità3d.Remove(bar2)
                        End If

                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d.Item(entità3d.Count - 1).Color = c

                        If mostrano Then
                            ' Label at the bar's mid-height.
                            putente = New devDept.Eyeshot.Labels.LeaderAndText(struttura.Grafica.Punti.Item(0).X, struttura.Grafica.Punti.Item(0).Y, (origineY3D + struttura.HSotto + dx) / 2, struttura.Codice, descright, Color.Black, d)
                            putente.Alignment = ContentAlignment.BottomCenter
                            Viewport1.ActiveViewport.Labels.Add(putente)
                        End If

                    ' Hole: a vertical rectangle standing on the outline's first edge, plant
                    ' height tall, extruded across by Spessore.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Foro
                        If Not pEdificio.Layers.LayerVisibile("AggettiV") Then Continue For
                        ' Zero or negative thickness leaves the Select before origineY3D is
                        ' shifted, so nothing needs restoring.
                        If struttura.Spessore <= 0 Then Exit Select

                        ' Only ck1 and ck2 are used; they give the base edge of the hole.
                        struttura.GetVertex(ck1, ck2, ck3, ck4)

                        paarxs = ck1.X
                        paarys = ck1.Y
                        paarxe = ck2.X
                        paarye = ck2.Y
                        ' origineY3D is lifted by hPav - q_pav for the rest of this case and
                        ' lowered again at its end. Any new exit between the two would carry the
                        ' lift over to the next structure.
                        paardh = pEdificio.Livelli.Item(NumLiv).hPav - q_pav
                        origineY3D = origineY3D + paardh
                        PuntiForo(0) = New devDept.Geometry.Point3D(paarxs, paarys, origineY3D)
                        PuntiForo(1) = New devDept.Geometry.Point3D(paarxe, paarye, origineY3D)
                        PuntiForo(2) = New devDept.Geometry.Point3D(paarxe, paarye, origineY3D + HImpianto)
                        PuntiForo(3) = New devDept.Geometry.Point3D(paarxs, paarys, origineY3D + HImpianto)

                        dirInput = New devDept.Geometry.Vector3D(paarxe - paarxs, paarye - paarys, 0)
                        kn = New devDept.Geometry.Vector3D(0, 0, 1)
                        ' Z × edge gives the left-hand horizontal normal of the edge. For example,
                        ' an edge along +X gives (0, 1, 0), and extruding by it times -Spessore
                        ' pushes the hole to the right of the edge.
                        kn2 = devDept.Geometry.Vector3D.Cross(kn, dirInput)
                        kn2.Normalize()

                        Geometria = Tred_GetSolido(PuntiForo, kn2 * (-struttura.Spessore), 0)
                        Geometria.Selected = struttura.Grafica.Selezionata
                        Geometria.Selectable = Not struttura.Grafica.Bloccato
                        Geometria.ColorMethod = colorMethodType.byEntity
                        Geometria.LineWeight = 0.1
                        Geometria.LineWeightMethod = colorMethodType.byEntity

                        Disegna_GetGrafica(struttura, c)
                        Geometria.Color = c
                        ' Err is cleared before the add, so the check below only reacts to an
                        ' error that occurs from here on.
                        Err.Clear()
                        If Not Geometria Is Nothing Then
                            If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                            End If

                            entità3d.Add(Geometria)
                        End If

                        ' On error, both the dictionary entry and the entity are dropped again.
                        If Err.Number Then
                            If entità3dDizionario.ContainsKey(struttura.GUID) Then
                                entità3dDizionario.Remove(struttura.GUID)
                            End If
                            entità3d.Remove(Geometria)
                        End If

                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d.Item(entità3d.Count - 1).Color = c

                        If mostrano Then
                            ' Label at the hole's start point, half a level height above the
                            ' shifted base.
                            putente = New devDept.Eyeshot.Labels.LeaderAndText(paarxs, paarys, origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta / 2, struttura.Codice, descright, Color.Black, d)
                            putente.Alignment = ContentAlignment.BottomCenter
                            Viewport1.ActiveViewport.Labels.Add(putente)
                        End If
                        ' Undoes the lift applied at the start of this case.
                        origineY3D = origineY3D - paardh

                    ' Horizontal overhang: an outline slab Spessore thick; zero or negative
                    ' thickness counts as empty.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.AggettoH
                        If Not pEdificio.Layers.LayerVisibile("AggettiH") Then Continue For

                        Dim vuotoaggH As Boolean

                        If struttura.Grafica.Punti.Count > 2 Then
                            vuotoaggH = struttura.Grafica.GetPoligono().GetArea() < 0.01 OrElse struttura.Spessore <= 0
                        Else
                            vuotoaggH = True
                        End If

                        If vuotoaggH Then Continue For

                        listatesti = TreD_Creapoligono(struttura)
                        objT = Tred_GetSolido(listatesti.ToArray, 0, 0, struttura.Spessore, 0)
                        ' Its bottom hangs Altezza below the top of the level: base + hPav +
                        ' hNetta - Altezza. Example: hPav 0.3, hNetta 2.7, Altezza 0.5 puts the
                        ' bottom 2.5 above the base and the top at 2.5 + Spessore. Polyline
                        ' parapets recompute this same top height to stand on the overhang.
                        objT.Translate(0, 0, origineY3D + pEdificio.Livelli.Item(NumLiv).hPav + pEdificio.Livelli.Item(NumLiv).hNetta - struttura.Altezza)
                        Disegna_GetGrafica(struttura, c)
                        Err.Clear()
                        objT.Selected = struttura.Grafica.Selezionata
                        objT.Selectable = Not struttura.Grafica.Bloccato

                        If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                            entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                        End If

                        entità3d.Add(objT)

                        If Err.Number Then
                            entità3d.Remove(objT)
                        End If

                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d.Item(entità3d.Count - 1).Color = c

                        If mostrano Then
                            putente = New devDept.Eyeshot.Labels.LeaderAndText((listatesti.Item(2).X + listatesti.Item(3).X) / 2, (listatesti.Item(2).Y + listatesti.Item(3).Y) / 2, origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta + struttura.Spessore, struttura.Codice, descright, Color.Black, d)
                            putente.Alignment = ContentAlignment.BottomCenter
                            Viewport1.ActiveViewport.Labels.Add(putente)
                        End If

                    ' Hood: a possibly sloped 3D outline that shares the horizontal overhang
                    ' layer.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Cappa

                        If Not pEdificio.Layers.LayerVisibile("AggettiH") Then Continue For

                        ' TreD_CreaPoligono3D2 returns the outline with its own Z values, built
                        ' from the level base and heights.
                        myBar3D = TreD_CreaPoligono3D2(struttura, origineY3D, pEdificio.Livelli(NumLiv).hPav, pEdificio.Livelli(NumLiv).hSof, pEdificio.Livelli(NumLiv).hNetta, True)

                        If myBar3D.Count > 2 Then
                            ' The planar outline is extruded downward by Spessore, so its given Z
                            ' is the top face.
                            Dim muro_top As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(myBar3D, Mesh.natureType.MulticolorSmooth)
                            muro_top.ExtrudePlanar(0, 0, -struttura.Spessore)
                            muro_top.Selected = struttura.Grafica.Selezionata
                            muro_top.Selectable = Not struttura.Grafica.Bloccato
                            Disegna_GetGrafica(struttura, c)

                            ' Only a successful conversion to a solid is drawn.
                            Dim solido_muro As devDept.Eyeshot.Entities.Solid = muro_top.ConvertToSolid

                            If Not solido_muro Is Nothing Then

                                Dim pt1 As devDept.Geometry.Point3D = myBar3D(0)
                                Dim pt2 As devDept.Geometry.Point3D = myBar3D(1)
                                Dim pt3 As devDept.Geometry.Point3D = myBar3D(2)

                                Dim piano As devDept.Geometry.Plane
                                piano = New devDept.Geometry.Plane(pt1, pt2, pt3)

                                Disegna_GetGrafica(struttura, c)
                                If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                    entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                                End If

                                entità3d.Add(solido_muro)
                                entità3d.Item(entità3d.Count - 1).EntityData = struttura
                                entità3d.Item(entità3d.Count - 1).Color = c
                                entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity

                                ' One point entity per outline vertex, tagged GUID|index, so a
                                ' picked vertex can be traced to its structure and vertex number.
                                For t1 As Integer = 0 To myBar3D.Count - 1
                                    entità3d.Add(New devDept.Eyeshot.Entities.Point(myBar3D.Item(t1), 3))
                                    entità3d.Item(entità3d.Count - 1).EntityData = struttura.GUID & "|" & t1
                                    entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                    entità3d.Item(entità3d.Count - 1).Color = c
                                Next

                                If mostrano Then
                                    ' Label at the middle of the edge from vertex 2 to vertex 3.
                                    putente = New devDept.Eyeshot.Labels.LeaderAndText((myBar3D(2) + myBar3D(3)) / 2, struttura.Codice, descright, Color.Black, d)
                                    putente.Alignment = ContentAlignment.BottomCenter
                                    Viewport1.ActiveViewport.Labels.Add(putente)
                                End If
                            End If
                        End If

                    ' Obstacle: the outline extruded Altezza from the level base, without hPav.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Ostacolo

                        ' switch dipendente dalla scelta dello strato
                        If Not pEdificio.Layers.LayerVisibile("Ostacoli") Then Continue For

                        Dim vuotoos As Boolean

                        If struttura.Grafica.Punti.Count > 2 Then
                            vuotoos = struttura.Grafica.GetPoligono().GetArea() < 0.01
                        Else
                            vuotoos = True
                        End If

                        If vuotoos Then Continue For

                        listatesti = TreD_Creapoligono(struttura)
                        objT = Tred_GetSolido(listatesti.ToArray, 0, 0, struttura.Altezza, 0)
                        objT.Translate(0, 0, origineY3D)

                        Disegna_GetGrafica(struttura, c)
                        Err.Clear()
                        objT.Selected = struttura.Grafica.Selezionata
                        objT.Selectable = Not struttura.Grafica.Bloccato

                        If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                            entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                        End If

                        entità3d.Add(objT)

                        If Err.Number Then
                            entità3d.Remove(objT)
                        End If

                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d.Item(entità3d.Count - 1).Color = c

                        If mostrano Then
                            putente = New devDept.Eyeshot.Labels.LeaderAndText((listatesti.Item(2).X + listatesti.Item(3).X) / 2, (listatesti.Item(2).Y + listatesti.Item(3).Y) / 2, origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta / 2, struttura.Codice, descright, Color.Black, d)
                            putente.Alignment = ContentAlignment.BottomCenter
                            Viewport1.ActiveViewport.Labels.Add(putente)
                        End If

                    ' Tree: an OBJ model chosen by leaf type, scaled to Altezza and turned by
                    ' Angolo around its centre.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Albero

                        Try

                            If Not pEdificio.Layers.LayerVisibile("Alberi") Then Continue For

                            ' At least one point is required, although the position comes from
                            ' centroAlbero rather than from the points.
                            If struttura.Grafica.Punti.Count < 1 Then Continue For

                            Dim suffisso As String = struttura.modelloAlbero

                            Dim semanticaAlbero As String

                            ' Model folder by type: 0 is evergreen, 2 is hedge, and any other
                            ' value is deciduous.
                            Select Case struttura.indexConsideraOstacolo
                                Case 0
                                    'Sempreverde
                                    semanticaAlbero = "sempreverde"
                                Case 2
                                    'Siepe
                                    semanticaAlbero = "siepe"
                                Case Else
                                    'Caducifoglie
                                    semanticaAlbero = "caducifoglie"
                            End Select

                            ' Full path of the model named by modelloAlbero inside that folder.
                            suffisso = System.IO.Path.Combine(Strumenti.Programma.Folder_Modelli(semanticaAlbero), suffisso & ".obj")
                            Dim albero3d As Solid

                            Dim huoboxalbero As Double
                            Dim ugualdx As Double
                            Dim xTrasl As devDept.Geometry.Vector3D
                            Dim fattoreScaleCoefficiente As Double

                            ' Loaded models are cached in alberi3D by path. Both storing and
                            ' fetching go through Clone, so the transforms below only touch a copy
                            ' and the cached solid keeps the pose it has in the file.
                            If alberi3D.ContainsKey(suffisso) Then
                                albero3d = alberi3D(suffisso).Clone()
                            Else
                                Dim obj As ReadOBJ
                                Dim meshAlbero As Mesh
                                Dim fileslist() As String
                                ' If the named file is missing, the first .obj in the folder is
                                ' used instead. Any exception while reading or converting is
                                ' caught below, and the tree is then skipped.
                                If Not System.IO.File.Exists(suffisso) Then
                                    fileslist = System.IO.Directory.GetFiles(Strumenti.Programma.Folder_Modelli(semanticaAlbero), "*.obj")
                                    If fileslist.Length > 0 Then
                                        suffisso = fileslist(0)
                                    End If
                                End If
                                obj = New devDept.Eyeshot.Translators.ReadOBJ(suffisso)
                                obj.DoWork()
                                meshAlbero = Nothing
                                ' Only the first mesh in the file becomes the tree.
                                For t1 As Integer = 0 To obj.Entities.Length - 1
                                    If TypeOf (obj.Entities(t1)) Is Mesh Then
                                        meshAlbero = obj.Entities(t1)
                                        Exit For
                                    End If
                                Next
                                albero3d = meshAlbero.ConvertToSolid()
                                alberi3D(suffisso) = albero3d.Clone()
                            End If

                            xTrasl = New devDept.Geometry.Vector3D(1, 0, 0)

                            ' A quarter turn about X maps the model's Y axis onto Z, standing the
                            ' model upright.
                            albero3d.Rotate(Math.PI / 2, xTrasl)
                            huoboxalbero = albero3d.BoxMax.Z - albero3d.BoxMin.Z
                            ugualdx = Math.Max(albero3d.BoxMax.X - albero3d.BoxMin.X, albero3d.BoxMax.Y - albero3d.BoxMin.Y)

                            ' Uniform scale so the model's height equals Altezza. Example: a model
                            ' 5 units tall with Altezza 10 is scaled by 2.
                            fattoreScaleCoefficiente = struttura.Altezza / huoboxalbero
                            albero3d.Scale(fattoreScaleCoefficiente)
                            ' Moved to the tree centre, at the level base.
                            albero3d.Translate(struttura.centroAlbero.X, struttura.centroAlbero.Y, origineY3D)

                            ' Angolo is in degrees and is applied about the vertical through the
                            ' tree centre.
                            albero3d.Rotate(struttura.Angolo * Math.PI / 180, New devDept.Geometry.Vector3D(0, 0, 1), New devDept.Geometry.Point3D(struttura.centroAlbero.X, struttura.centroAlbero.Y, 0))

                            Disegna_GetGrafica(struttura, c)
                            Err.Clear()
                            albero3d.Selected = struttura.Grafica.Selezionata
                            albero3d.Selectable = Not struttura.Grafica.Bloccato

                            If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                            End If

                            entità3d.Add(albero3d)

                            If Err.Number Then
                                entità3d.Remove(albero3d)
                            End If

                            entità3d.Item(entità3d.Count - 1).EntityData = struttura
                            entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            entità3d.Item(entità3d.Count - 1).Color = c

                            If mostrano Then
                                putente = New devDept.Eyeshot.Labels.LeaderAndText(struttura.centroAlbero.X, struttura.centroAlbero.Y, origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta / 2, struttura.Codice, descright, Color.Black, d)
                                putente.Alignment = ContentAlignment.BottomCenter
                                Viewport1.ActiveViewport.Labels.Add(putente)
                            End If

                        Catch ex As Exception
                            ' Any failure drops only this tree and writes a line to the debug
                            ' output.
                            Debug.WriteLine("Errore generazione albero 3D")
                        End Try

                    ' Radiant panel: the outline extruded Altezza up from the floor, base + hPav.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PannelloRadiante
                        'Geotermia
                        If Not pEdificio.Layers.LayerVisibile("Geotermia") Then Continue For
                        Dim vuotoge As Boolean

                        If struttura.Grafica.Punti.Count > 2 Then
                            vuotoge = struttura.Grafica.GetPoligono().GetArea() < 0.01
                        Else
                            vuotoge = True
                        End If

                        If vuotoge Then Continue For

                        listatesti = TreD_Creapoligono(struttura)
                        objT = Tred_GetSolido(listatesti.ToArray, 0, 0, struttura.Altezza, 0)
                        objT.Translate(0, 0, origineY3D + pEdificio.Livelli.Item(NumLiv).hPav)

                        Disegna_GetGrafica(struttura, c)
                        Err.Clear()
                        objT.Selected = struttura.Grafica.Selezionata
                        objT.Selectable = Not struttura.Grafica.Bloccato

                        If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                            entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                        End If

                        entità3d.Add(objT)

                        If Err.Number Then
                            entità3d.Remove(objT)
                        End If

                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d.Item(entità3d.Count - 1).Color = c

                        If mostrano Then
                            putente = New devDept.Eyeshot.Labels.LeaderAndText((listatesti.Item(2).X + listatesti.Item(3).X) / 2, (listatesti.Item(2).Y + listatesti.Item(3).Y) / 2, origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta / 2, struttura.Codice, descright, Color.Black, d)
                            putente.Alignment = ContentAlignment.BottomCenter
                            Viewport1.ActiveViewport.Labels.Add(putente)
                        End If

                    ' Collector: drawn like the radiant panel.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Collettore
                        'Geotermia
                        If Not pEdificio.Layers.LayerVisibile("Geotermia") Then Continue For
                        Dim vuotoco As Boolean

                        If struttura.Grafica.Punti.Count > 2 Then
                            vuotoco = struttura.Grafica.GetPoligono().GetArea() < 0.01
                        Else
                            vuotoco = True
                        End If

                        If vuotoco Then Continue For

                        listatesti = TreD_Creapoligono(struttura)

                        ' A zero height is written back into the model as 0.01, so the extrusion
                        ' has some thickness.
                        If struttura.Altezza = 0 Then struttura.Altezza = 0.01

                        objT = Tred_GetSolido(listatesti.ToArray, 0, 0, struttura.Altezza, 0)
                        objT.Translate(0, 0, origineY3D + pEdificio.Livelli.Item(NumLiv).hPav)

                        Disegna_GetGrafica(struttura, c)
                        Err.Clear()
                        objT.Selected = struttura.Grafica.Selezionata
                        objT.Selectable = Not struttura.Grafica.Bloccato

                        If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                            entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                        End If

                        entità3d.Add(objT)

                        If Err.Number Then
                            entità3d.Remove(objT)
                        End If

                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d.Item(entità3d.Count - 1).Color = c

                        If mostrano Then
                            putente = New devDept.Eyeshot.Labels.LeaderAndText((listatesti.Item(2).X + listatesti.Item(3).X) / 2, (listatesti.Item(2).Y + listatesti.Item(3).Y) / 2, origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta / 2, struttura.Codice, descright, Color.Black, d)
                            putente.Alignment = ContentAlignment.BottomCenter
                            Viewport1.ActiveViewport.Labels.Add(putente)
                        End If

                    ' Charging column: the COLONNINA.obj model scaled to Altezza, or a plain prism
                    ' when the file is absent.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Colonnina
                        Try
                            If Not pEdificio.Layers.LayerVisibile("Altro") Then Continue For

                            Dim vuotocoli As Boolean

                            If struttura.Grafica.Punti.Count > 2 Then
                                vuotocoli = struttura.Grafica.GetPoligono().GetArea() < 0.01
                            Else
                                vuotocoli = True
                            End If

                            If vuotocoli Then Continue For

                            ' Folder_Modelli is called with an empty name here.
                            Dim filepath As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Modelli(""), "COLONNINA.obj")

                            ' The model file is read on every draw; unlike trees, it is not
                            ' cached.
                            If System.IO.File.Exists(filepath) Then
                                Dim myReader As devDept.Eyeshot.Translators.ReadOBJ = New devDept.Eyeshot.Translators.ReadOBJ(filepath)
                                myReader.DoWork()

                                Dim maxHp As Double = Double.MinValue
                                Dim minHp As Double = Double.MaxValue
                                Dim solidoList As New List(Of Solid)
                                Dim objCol As Solid

                                ' Calcolo l'altezza dell'oggetto 3d
                                For t1 As Integer = 0 To myReader.Entities.Length - 1
                                    ' Every mesh becomes a separate solid, and the lowest and
                                    ' highest Z over all parts give the model's total height.
                                    If TypeOf myReader.Entities(t1) Is Mesh Then
                                        objCol = CType(myReader.Entities(t1), Mesh).ConvertToSolid()
                                        solidoList.Add(objCol)
                                        If objCol.BoxMax.Z > maxHp Then maxHp = objCol.BoxMax.Z
                                        If objCol.BoxMin.Z < minHp Then minHp = objCol.BoxMin.Z
                                    End If
                                Next

                                Dim vecVerticale As New devDept.Geometry.Vector3D(1, 0, 0)

                                ' Scale factor = Altezza / model height. Example: parts spanning Z
                                ' 0 to 2 with Altezza 1.5 give 0.75.
                                Dim hp As Double = maxHp - minHp
                                Dim scale_oggetto As Double = struttura.Altezza / hp

                                ' Each part gets the same upright turn, scale, move to
                                ' centroAlbero and turn by Angolo as a tree, so the parts stay
                                ' aligned with each other.
                                For Each s As Solid In solidoList
                                    s.Rotate(Math.PI / 2, vecVerticale)
                                    s.Scale(scale_oggetto)
                                    s.Translate(struttura.centroAlbero.X, struttura.centroAlbero.Y, origineY3D)
                                    s.Rotate(struttura.Angolo * Math.PI / 180, New devDept.Geometry.Vector3D(0, 0, 1), New devDept.Geometry.Point3D(struttura.centroAlbero.X, struttura.centroAlbero.Y, 0))

                                    Disegna_GetGrafica(struttura, c)
                                    Err.Clear()
                                    s.Selected = struttura.Grafica.Selezionata
                                    s.Selectable = Not struttura.Grafica.Bloccato

                                    ' The dictionary keeps the index of the first part only.
                                    If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                        entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                                    End If

                                    entità3d.Add(s)

                                    If Err.Number Then
                                        entità3d.Remove(s)
                                    End If

                                    entità3d.Item(entità3d.Count - 1).EntityData = struttura
                                    entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                    entità3d.Item(entità3d.Count - 1).Color = c
                                Next

                                If mostrano Then
                                    putente = New devDept.Eyeshot.Labels.LeaderAndText(struttura.centroAlbero.X, struttura.centroAlbero.Y, origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta / 2, struttura.Codice, descright, Color.Black, d)
                                    putente.Alignment = ContentAlignment.BottomCenter
                                    Viewport1.ActiveViewport.Labels.Add(putente)
                                End If

                            Else
                                ' Fallback prism from the outline, Altezza tall, standing on the
                                ' floor.
                                listatesti = TreD_Creapoligono(struttura)
                                objT = Tred_GetSolido(listatesti.ToArray, 0, 0, struttura.Altezza, 0)
                                objT.Translate(0, 0, origineY3D + pEdificio.Livelli.Item(NumLiv).hPav)

                                Disegna_GetGrafica(struttura, c)
                                Err.Clear()
                                objT.Selected = struttura.Grafica.Selezionata
                                objT.Selectable = Not struttura.Grafica.Bloccato

                                If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                    entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                                End If

                                entità3d.Add(objT)

                                If Err.Number Then
                                    entità3d.Remove(objT)
                                End If

                                entità3d.Item(entità3d.Count - 1).EntityData = struttura
                                entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                entità3d.Item(entità3d.Count - 1).Color = c
                            End If
                        Catch ex As Exception
                            Debug.WriteLine("Errore generazione colonnina 3D")
                        End Try

                    ' Base: an outline prism standing on the floor, with no label.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Base
                        If Not pEdificio.Layers.LayerVisibile("Altro") Then Continue For

                        Dim vuotobase As Boolean

                        If struttura.Grafica.Punti.Count > 2 Then
                            vuotobase = struttura.Grafica.GetPoligono().GetArea() < 0.01
                        Else
                            vuotobase = True
                        End If

                        If vuotobase Then Continue For

                        listatesti = TreD_Creapoligono(struttura)

                        ' A zero height is written back into the model as 0.1.
                        If struttura.Altezza = 0 Then struttura.Altezza = 0.1

                        objT = Tred_GetSolido(listatesti.ToArray, 0, 0, struttura.Altezza, 0)
                        objT.Translate(0, 0, origineY3D + pEdificio.Livelli.Item(NumLiv).hPav)

                        Disegna_GetGrafica(struttura, c)
                        Err.Clear()
                        objT.Selected = struttura.Grafica.Selezionata
                        objT.Selectable = Not struttura.Grafica.Bloccato

                        If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                            entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                        End If

                        entità3d.Add(objT)

                        If Err.Number Then
                            entità3d.Remove(objT)
                        End If

                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d.Item(entità3d.Count - 1).Color = c

                    ' Pillar: an outline prism Altezza tall, standing on the floor.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pilastro
                        If Not pEdificio.Layers.LayerVisibile("Pilastri") Then Continue For

                        Dim vuotopil As Boolean

                        If struttura.Grafica.Punti.Count > 2 Then
                            vuotopil = struttura.Grafica.GetPoligono().GetArea() < 0.01
                        Else
                            vuotopil = True
                        End If

                        If vuotopil Then Continue For

                        listatesti = TreD_Creapoligono(struttura)
                        objT = Tred_GetSolido(listatesti.ToArray, 0, 0, struttura.Altezza, 0)
                        objT.Translate(0, 0, origineY3D + pEdificio.Livelli.Item(NumLiv).hPav)

                        Disegna_GetGrafica(struttura, c)
                        Err.Clear()
                        objT.Selected = struttura.Grafica.Selezionata
                        objT.Selectable = Not struttura.Grafica.Bloccato

                        If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                            entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                        End If

                        entità3d.Add(objT)

                        If Err.Number Then
                            entità3d.Remove(objT)
                        End If

                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d.Item(entità3d.Count - 1).Color = c

                        If mostrano Then
                            putente = New devDept.Eyeshot.Labels.LeaderAndText((listatesti.Item(2).X + listatesti.Item(3).X) / 2, (listatesti.Item(2).Y + listatesti.Item(3).Y) / 2, origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta / 2, struttura.Codice, descright, Color.Black, d)
                            putente.Alignment = ContentAlignment.BottomCenter
                            Viewport1.ActiveViewport.Labels.Add(putente)
                        End If

                    ' Parapet: its stored outline is rebuilt from the centre line on every draw.
                    ' It is then drawn either as a slab cut at top and bottom (from a two-point
                    ' line) or as a prism resting on an overhang.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parapetto

                        If Not pEdificio.Layers.LayerVisibile("Parapetti") Then Continue For

                        Dim listaPoli As New Generic.List(Of Drawing.PointF)
                        Dim listaPoli2 As New Generic.List(Of Drawing.PointF)
                        ' The first (Count - 1) \ 2 points are taken as the centre line. This
                        ' matches the outline this case writes back: the line, its offset in
                        ' reverse, and a closing point. Example: 5 stored points give (5 - 1) \ 2
                        ' = 2 line points.
                        For x As Integer = 0 To (struttura.Grafica.Punti.Count - 1) \ 2 - 1
                            listaPoli2.Add(struttura.Grafica.Punti(x))
                        Next
                        ' The model's points are replaced in place by the rebuilt outline.
                        struttura.Grafica.Punti.Clear()
                        Dim k As Integer
                        For k = 0 To listaPoli2.Count - 1
                            struttura.Grafica.Punti.Add(listaPoli2(k))
                            If k = 0 Then
                                ' Input_GetVersoreNormale returns the edge normal in kangle and
                                ' VersoreNormaleScala. Each end point is offset by Profondita
                                ' along the normal of its single edge, with the Y component taken
                                ' negated.
                                Input_GetVersoreNormale(listaPoli2(k).X, listaPoli2(k).Y, listaPoli2(k + 1).X, listaPoli2(k + 1).Y, kangle, VersoreNormaleScala)
                                Dim p1 As New PointF(listaPoli2(k).X + struttura.Profondita * kangle, listaPoli2(k).Y + struttura.Profondita * -VersoreNormaleScala)
                                listaPoli.Add(p1)
                            ElseIf k = listaPoli2.Count - 1 Then
                                Input_GetVersoreNormale(listaPoli2(k - 1).X, listaPoli2(k - 1).Y, listaPoli2(k).X, listaPoli2(k).Y, kangle, VersoreNormaleScala)
                                Dim p1 As New PointF(listaPoli2(k).X + struttura.Profondita * kangle, listaPoli2(k).Y + struttura.Profondita * -VersoreNormaleScala)
                                listaPoli.Add(p1)
                            Else
                                ' Inner points use the normals of both adjacent edges to find a
                                ' mitred corner.
                                Input_GetVersoreNormale(listaPoli2(k - 1).X, listaPoli2(k - 1).Y, listaPoli2(k).X, listaPoli2(k).Y, kangle, VersoreNormaleScala)
                                Dim v1 As New WW.Math.Vector2D(kangle, VersoreNormaleScala)
                                Input_GetVersoreNormale(listaPoli2(k).X, listaPoli2(k).Y, listaPoli2(k + 1).X, listaPoli2(k + 1).Y, kangle, VersoreNormaleScala)
                                Dim v2 As New WW.Math.Vector2D(kangle, VersoreNormaleScala)
                                Dim v3 As New WW.Math.Vector2D(listaPoli2(k).X - listaPoli2(k - 1).X, listaPoli2(k).Y - listaPoli2(k - 1).Y)
                                v3.Normalize()
                                Dim v4 As New WW.Math.Vector2D(listaPoli2(k + 1).X - listaPoli2(k).X, listaPoli2(k + 1).Y - listaPoli2(k).Y)
                                v4.Normalize()
                                ' Each adjacent edge is offset by Profondita and stretched 3 units
                                ' past both ends along its own direction, so the two offset lines
                                ' still meet at sharp angles. Their crossing becomes the corner;
                                ' if they do not cross, the point is left out.
                                Dim s1 As New WW.Math.Geometry.Segment2D(listaPoli2(k - 1).X + struttura.Profondita * v1.X + v3.X * -3, listaPoli2(k - 1).Y + struttura.Profondita * -v1.Y + v3.Y * -3, listaPoli2(k).X + struttura.Profondita * v1.X + v3.X * 3, listaPoli2(k).Y + struttura.Profondita * -v1.Y + v3.Y * 3)
                                Dim s2 As New WW.Math.Geometry.Segment2D(listaPoli2(k).X + struttura.Profondita * v2.X + v4.X * -3, listaPoli2(k).Y + struttura.Profondita * -v2.Y + v4.Y * -3, listaPoli2(k + 1).X + struttura.Profondita * v2.X + v4.X * 3, listaPoli2(k + 1).Y + struttura.Profondita * -v2.Y + v4.Y * 3)
                                If WW.Math.Geometry.Segment2D.Intersects(s1, s2) Then
                                    Dim ti(10) As Double, tj(10) As Double
                                    WW.Math.Geometry.Segment2D.GetIntersectionParameters(s1, s2, ti, tj)
                                    ' Crossing point = start of s1 plus the first intersection
                                    ' parameter times s1's direction vector.
                                    Dim ip As WW.Math.Point2D = s1.Start + ti(0) * s1.GetDelta()
                                    Dim p1 As New PointF(CSng(ip.X), CSng(ip.Y))
                                    listaPoli.Add(p1)
                                End If
                            End If
                        Next
                        ' The offset points are appended in reverse, and then the first point is
                        ' repeated to close the ring. Example: a line A, B gives A, B, B', A', A.
                        For k = listaPoli.Count - 1 To 0 Step -1
                            struttura.Grafica.Punti.Add(listaPoli.Item(k))
                        Next
                        struttura.Grafica.Punti.Add(New Drawing.PointF(struttura.Grafica.Punti.Item(0).X, struttura.Grafica.Punti.Item(0).Y))

                        Dim vuotopar As Boolean

                        If struttura.Grafica.Punti.Count > 2 Then
                            vuotopar = struttura.Grafica.GetPoligono().GetArea() < 0.01
                        Else
                            vuotopar = True
                        End If

                        If vuotopar Then Exit Select

                        ' Five points means a straight parapet built from a two-point line.
                        If struttura.Grafica.Punti.Count = 5 Then
                            myBar3D = New List(Of devDept.Geometry.Point3D)
                            listatesti = TreD_Creapoligono(struttura)

                            struttura.GetVertex(ck1, ck2, ck3, ck4)

                            ' The axis runs from the midpoint of ck1 and ck4 to the midpoint of
                            ' ck2 and ck3; lungf is its length.
                            paarxs = (ck1.X + ck4.X) / 2
                            paarys = (ck1.Y + ck4.Y) / 2
                            paarxe = (ck2.X + ck3.X) / 2
                            paarye = (ck2.Y + ck3.Y) / 2
                            lungf = Sqrt((paarxe - paarxs) ^ 2 + (paarye - paarys) ^ 2)

                            e = False
                            enter = False

                            Try

                                dirInput = New devDept.Geometry.Vector3D(paarxe - paarxs, paarye - paarys, 0)
                                dirInput.Normalize()

                                kn = New devDept.Geometry.Vector3D(0, 0, 1)
                                kn2 = devDept.Geometry.Vector3D.Cross(dirInput, kn)
                                kn2.Normalize()

                                Dim ptPar As Drawing.PointF
                                ' The outline without its closing point is laid at the base.
                                For nusc As Integer = 0 To struttura.Grafica.Punti.Count - 2
                                    ptPar = struttura.Grafica.Punti.Item(nusc)
                                    myBar3D.Add(New devDept.Geometry.Point3D(ptPar.X, ptPar.Y, origineY3D))
                                Next

                                ' Extruded straight up to the taller end plus HSotto; the slanted
                                ' top and bottom are cut next.
                                Geometria = Tred_GetSolido(myBar3D.ToArray, kn * (Math.Max(struttura.H1, struttura.H2) + struttura.HSotto), 0)
                                ' The top plane passes through (0, H1) and (L, H2) along the axis.
                                ' Since sin and cos are scaled by versdz = √(L² + (H2 - H1)²),
                                ' versk reduces to ((H1 - H2)·dx, (H1 - H2)·dy, L) for a unit axis
                                ' (dx, dy), which is a normal to that line. Example: L 4, H1 3, H2
                                ' 2 gives versk = (dx, dy, 4).
                                Dim angleke As Single = Math.Atan((struttura.H1 - struttura.H2) / lungf)
                                Dim versdz As Single = Sqrt(Math.Pow(lungf, 2) + Math.Pow(struttura.H2 - struttura.H1, 2))

                                Dim versk As New devDept.Geometry.Vector3D(versdz * Sin(angleke) * (paarxe - paarxs) / lungf, versdz * Sin(angleke) * (paarye - paarys) / lungf, versdz * Cos(angleke))
                                ' The top plane passes through the end ck2 at H2 + HSotto above
                                ' the base.
                                Dim gpk As New devDept.Geometry.Plane(New devDept.Geometry.Point3D(ck2.X, ck2.Y, origineY3D + struttura.H2 + struttura.HSotto), versk)
                                ' If the cut fails, the plane is nudged 1 mm up and the cut is
                                ' tried once more; the second result is not checked.
                                If Geometria.CutBy(gpk) = booleanFailureType.Failure Then
                                    gpk.Translate(0, 0, 0.001)
                                    Geometria.CutBy(gpk)
                                End If

                                ' enter is set unconditionally, so the bottom cut always follows
                                ' in this branch.
                                enter = True

                                If enter OrElse Math.Abs(struttura.HSotto - struttura.HSotto2) > 0.01 Then

                                    ' The bottom plane runs from HSotto at the start to HSotto2 at
                                    ' the end and is built the same way. Its normal is reversed,
                                    ' so the cut acts from the opposite side, and it passes
                                    ' through ck1 at base + HSotto.
                                    angleke = Math.Atan((struttura.HSotto - struttura.HSotto2) / lungf)
                                    versdz = Sqrt(Math.Pow(lungf, 2) + Math.Pow(struttura.HSotto2 - struttura.HSotto, 2))

                                    versk = New devDept.Geometry.Vector3D(versdz * Sin(angleke) * (paarxe - paarxs) / lungf, versdz * Sin(angleke) * (paarye - paarys) / lungf, versdz * Cos(angleke))
                                    versk = versk * (-1)
                                    gpk = New devDept.Geometry.Plane(New devDept.Geometry.Point3D(ck1.X, ck1.Y, origineY3D + struttura.HSotto), versk)
                                    If Geometria.CutBy(gpk) = booleanFailureType.Failure Then
                                        gpk.Translate(0, 0, 0.001)
                                        Geometria.CutBy(gpk)
                                    End If
                                End If

                                ' Selection flags and colour are applied only when a solid exists.
                                If Not Geometria Is Nothing Then
                                    Geometria.Selected = struttura.Grafica.Selezionata
                                    Geometria.Selectable = Not struttura.Grafica.Bloccato
                                    Geometria.ColorMethod = colorMethodType.byEntity
                                    Disegna_GetGrafica(struttura, c)
                                    Geometria.Color = c
                                End If

                                Dim quotaAggetto As Double = 0

                                For v As Integer = 0 To pEdificio.Livelli.Item(NumLiv).Strutture.Count - 1
                                    If pEdificio.Livelli.Item(NumLiv).Strutture.Item(v).Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.AggettoH Then
                                        Dim lunds As List(Of devDept.Geometry.Point2D) = TreD_Creapoligono(pEdificio.Livelli.Item(NumLiv).Strutture.Item(v))
                                        Dim pl_ek As List(Of devDept.Geometry.Polygon2D) = New List(Of devDept.Geometry.Polygon2D)
                                        Dim pl_e As List(Of devDept.Geometry.Polygon2D) = New List(Of devDept.Geometry.Polygon2D)
                                        pl_ek.Add(New devDept.Geometry.Polygon2D(lunds))
                                        pl_e.Add(New devDept.Geometry.Polygon2D(listatesti))
                                        Dim secondPoli As devDept.Geometry.PolyRegion2D = New devDept.Geometry.PolyRegion2D(pl_ek)
                                        Dim firstPoli As devDept.Geometry.PolyRegion2D = New devDept.Geometry.PolyRegion2D(pl_e)

                                        Err.Clear()
                                        Try
                                            Dim retreg2() As devDept.Geometry.PolyRegion2D = devDept.Geometry.PolyRegion2D.Intersection(secondPoli, firstPoli)
                                            If retreg2.Length > 0 Then
                                                quotaAggetto = origineY3D + pEdificio.Livelli.Item(NumLiv).hPav + pEdificio.Livelli.Item(NumLiv).hNetta - (pEdificio.Livelli.Item(NumLiv).Strutture.Item(v).Altezza) + pEdificio.Livelli.Item(NumLiv).Strutture.Item(v).Spessore
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Next

                                If quotaAggetto = 0 Then quotaAggetto = origineY3D + pEdificio.Livelli.Item(NumLiv).hPav + pEdificio.Livelli.Item(NumLiv).hSof / 2 + pEdificio.Livelli.Item(NumLiv).hNetta

                                If e Then Geometria.Translate(0, 0, quotaAggetto)
                                If Not Geometria Is Nothing Then

                                    If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                        entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                                    End If

                                    entità3d.Add(Geometria)

                                End If

                                ' A nonzero Err.Number undoes the registration; otherwise the
                                ' structure is attached to the last entity.
                                If Err.Number > 0 Then
                                    If entità3dDizionario.ContainsKey(struttura.GUID) Then
                                        entità3dDizionario.Remove(struttura.GUID)
                                    End If
                                    entità3d.Remove(Geometria)
                                Else
                                    entità3d.Item(entità3d.Count - 1).EntityData = struttura
                                End If

                            Catch
                            End Try

                        Else

                            ' Polyline parapet: an outline prism Altezza tall.
                            listatesti = TreD_Creapoligono(struttura)

                            objT = Tred_GetSolido(listatesti.ToArray, 0, 0, struttura.Altezza, 0)

                            Dim calcolodistremovh As Double = 0

                            ' Looks for horizontal overhangs on the same level whose outline
                            ' overlaps the parapet's, and sets the parapet on top of the last one
                            ' found: base + hPav + hNetta - Altezza + Spessore of that overhang.
                            ' Example: hPav 0.3, hNetta 2.7, overhang Altezza 0.2 and Spessore
                            ' 0.15 give 2.95 above the base. Intersection errors are swallowed and
                            ' leave the value unchanged.
                            For v As Integer = 0 To pEdificio.Livelli.Item(NumLiv).Strutture.Count - 1
                                If pEdificio.Livelli.Item(NumLiv).Strutture.Item(v).Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.AggettoH Then
                                    Dim lunds As List(Of devDept.Geometry.Point2D) = TreD_Creapoligono(pEdificio.Livelli.Item(NumLiv).Strutture.Item(v))
                                    Dim pl_ek As List(Of devDept.Geometry.Polygon2D) = New List(Of devDept.Geometry.Polygon2D)
                                    Dim pl_e As List(Of devDept.Geometry.Polygon2D) = New List(Of devDept.Geometry.Polygon2D)
                                    pl_ek.Add(New devDept.Geometry.Polygon2D(lunds))
                                    pl_e.Add(New devDept.Geometry.Polygon2D(listatesti))
                                    Dim secondPoli As devDept.Geometry.PolyRegion2D = New devDept.Geometry.PolyRegion2D(pl_ek)
                                    Dim firstPoli As devDept.Geometry.PolyRegion2D = New devDept.Geometry.PolyRegion2D(pl_e)

                                    Err.Clear()
                                    Try
                                        Dim retreg2() As devDept.Geometry.PolyRegion2D = devDept.Geometry.PolyRegion2D.Intersection(secondPoli, firstPoli)
                                        If retreg2.Length > 0 Then
                                            calcolodistremovh = origineY3D + pEdificio.Livelli.Item(NumLiv).hPav + pEdificio.Livelli.Item(NumLiv).hNetta - (pEdificio.Livelli.Item(NumLiv).Strutture.Item(v).Altezza) + pEdificio.Livelli.Item(NumLiv).Strutture.Item(v).Spessore
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                            Next

                            ' With no overlapping overhang, or a computed height of exactly 0, the
                            ' parapet falls back to base + hPav + hSof / 2 + hNetta.
                            If calcolodistremovh = 0 Then calcolodistremovh = origineY3D + pEdificio.Livelli.Item(NumLiv).hPav + pEdificio.Livelli.Item(NumLiv).hSof / 2 + pEdificio.Livelli.Item(NumLiv).hNetta

                            ' The prism was extruded from Z 0, so this translation sets its
                            ' bottom.
                            objT.Translate(0, 0, calcolodistremovh)

                            Disegna_GetGrafica(struttura, c)
                            Err.Clear()
                            objT.Selected = struttura.Grafica.Selezionata
                            objT.Selectable = Not struttura.Grafica.Bloccato

                            If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                            End If

                            entità3d.Add(objT)

                            If Err.Number Then
                                entità3d.Remove(objT)
                            End If

                            entità3d.Item(entità3d.Count - 1).EntityData = struttura
                            entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            entità3d.Item(entità3d.Count - 1).Color = c

                        End If

                        ' Label at the middle of outline edge 2 to 3; both branches set
                        ' listatesti.
                        If mostrano Then
                            putente = New devDept.Eyeshot.Labels.LeaderAndText((listatesti.Item(2).X + listatesti.Item(3).X) / 2, (listatesti.Item(2).Y + listatesti.Item(3).Y) / 2, origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta / 2, struttura.Codice, descright, Color.Black, d)
                            putente.Alignment = ContentAlignment.BottomCenter
                            Viewport1.ActiveViewport.Labels.Add(putente)
                        End If

                    ' Room: the solid handed back by Dispersioni_CalcolaLocaleConCopertura, or a 1
                    ' cm slab on the floor when none comes back.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Locale
                        If Not pEdificio.Layers.LayerVisibile("Locali") Then Continue For

                        Dim vuotolo As Boolean

                        If struttura.Grafica.Punti.Count > 2 Then
                            vuotolo = struttura.Grafica.GetPoligono().GetArea() < 0.01
                        Else
                            vuotolo = True
                        End If

                        If vuotolo Then Continue For

                        ' Called with True; objDaA is read right after it as the room solid, which
                        ' is then only moved up by the level base.
                        Dispersioni_CalcolaLocaleConCopertura(struttura, NumLiv, True, objDaA)

                        Disegna_GetGrafica(struttura, c)

                        If Not objDaA Is Nothing Then
                            objDaA.Translate(0, 0, origineY3D)
                            objDaA.Selected = struttura.Grafica.Selezionata
                            objDaA.Selectable = Not struttura.Grafica.Bloccato

                            If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                            End If

                            entità3d.Add(objDaA)
                        Else
                            ' Fallback slab 0.01 thick at base + hPav. Only this path draws a
                            ' label, at the middle of edge 1 to 2.
                            listatesti = TreD_Creapoligono(struttura)
                            objDaB = Tred_GetSolido(listatesti.ToArray, 0, 0, 0.01, 0)
                            objDaB.Translate(0, 0, origineY3D + pEdificio.Livelli.Item(NumLiv).hPav)

                            Err.Clear()
                            objDaB.Selected = struttura.Grafica.Selezionata
                            objDaB.Selectable = Not struttura.Grafica.Bloccato

                            If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                            End If

                            entità3d.Add(objDaB)

                            If Err.Number Then
                                entità3d.Remove(objDaB)
                            End If

                            If mostrano Then
                                putente = New devDept.Eyeshot.Labels.LeaderAndText((listatesti.Item(1).X + listatesti.Item(2).X) / 2, (listatesti.Item(1).Y + listatesti.Item(2).Y) / 2, origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta / 2, struttura.Codice, descright, Color.Black, d)
                                putente.Alignment = ContentAlignment.BottomCenter
                                Viewport1.ActiveViewport.Labels.Add(putente)
                            End If
                            listatesti = Nothing

                        End If

                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        ' Rooms are drawn with alpha 60, whichever solid was used.
                        entità3d.Item(entità3d.Count - 1).Color = Color.FromArgb(60, c.R, c.G, c.B)

                    ' Unheated zone: handled like a room, on its own layer.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ZonaNonRiscald
                        If Not pEdificio.Layers.LayerVisibile("Zone_non_riscaldate") Then Continue For

                        Dim vuotozona As Boolean

                        If struttura.Grafica.Punti.Count > 2 Then
                            vuotozona = struttura.Grafica.GetPoligono().GetArea() < 0.01
                        Else
                            vuotozona = True
                        End If

                        If vuotozona Then Continue For

                        Dispersioni_CalcolaLocaleConCopertura(struttura, NumLiv, True, objDaA)

                        Disegna_GetGrafica(struttura, c)

                        If Not objDaA Is Nothing Then
                            objDaA.Translate(0, 0, origineY3D)
                            objDaA.Selected = struttura.Grafica.Selezionata
                            objDaA.Selectable = Not struttura.Grafica.Bloccato

                            If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                            End If

                            entità3d.Add(objDaA)
                        Else
                            listatesti = TreD_Creapoligono(struttura)
                            objDaB = Tred_GetSolido(listatesti.ToArray, 0, 0, 0.01, 0)
                            objDaB.Translate(0, 0, origineY3D + pEdificio.Livelli.Item(NumLiv).hPav)
                            objDaB.Selected = struttura.Grafica.Selezionata
                            objDaB.Selectable = Not struttura.Grafica.Bloccato

                            If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                            End If

                            entità3d.Add(objDaB)

                            If mostrano Then
                                putente = New devDept.Eyeshot.Labels.LeaderAndText((listatesti.Item(1).X + listatesti.Item(2).X) / 2, (listatesti.Item(1).Y + listatesti.Item(2).Y) / 2, origineY3D + pEdificio.Livelli.Item(NumLiv).hNetta / 2, struttura.Codice, descright, Color.Black, d)
                                putente.Alignment = ContentAlignment.BottomCenter
                                Viewport1.ActiveViewport.Labels.Add(putente)
                            End If

                            listatesti = Nothing

                        End If

                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d.Item(entità3d.Count - 1).Color = Color.FromArgb(60, c.R, c.G, c.B)

                    ' Floor or ground floor: a slab whose top is at the level floor, with
                    ' window-type openings cut through it.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pavimento, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PavimentoControTerra
                        If Not pEdificio.Layers.LayerVisibile("Pavimenti") Then Continue For

                        Dim vuotopav As Boolean

                        If struttura.Grafica.Punti.Count > 2 Then
                            vuotopav = struttura.Grafica.GetPoligono().GetArea() < 0.01
                        Else
                            vuotopav = True
                        End If

                        If vuotopav Then Continue For

                        ' Outlines of three points or fewer from GetPoligono are also skipped.
                        If struttura.Grafica.GetPoligono().Count <= 3 Then
                            Continue For
                        End If

                        ' Outline at the base; the zero heights keep it flat at origineY3D.
                        myBar3D = TreD_CreaPoligono3D(struttura, origineY3D, 0, 0, 0, True)

                        If myBar3D.Count > 2 Then
                            Dim muro_top As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(myBar3D, Mesh.natureType.Smooth)
                            muro_top.ExtrudePlanar(0, 0, struttura.Spessore)

                            ' Extruded up by Spessore and then moved by hPav - Spessore, so the
                            ' slab spans hPav - Spessore to hPav above the base. Example: hPav 0.3
                            ' and Spessore 0.25 give 0.05 to 0.3.
                            muro_top.Translate(0, 0, pEdificio.Livelli.Item(NumLiv).hPav - struttura.Spessore)

                            Geometria = muro_top.ConvertToSolid()
                            ' GetFinestre returns the openings hosted by this floor.
                            strutturesegmenti = pEdificio.Livelli.Item(NumLiv).Strutture.GetFinestre(struttura.GUID)

                            For pf As Integer = 0 To strutturesegmenti.Count - 1
                                str3D = strutturesegmenti.Item(pf)
                                paarxs = str3D.Grafica.Punti.Item(0).X
                                paarys = str3D.Grafica.Punti.Item(0).Y

                                xi = Cos((Math.PI * str3D.Grafica.AngoloRotazione) / 180)
                                yi = Sin((Math.PI * str3D.Grafica.AngoloRotazione) / 180)

                                heightp = str3D.H / 2
                                If heightp = 0 Then heightp = 0.01
                                ' The key has the form type|idDb used in DizionarioStrutture.
                                ' Openings without an entry are skipped.
                                keyS = 2 & "|" & str3D.idDb.ToString
                                If Not progettoCorrente.IstanzaProprieta.DizionarioStrutture.ContainsKey(keyS) Then Continue For

                                ' Library entry of the opening; its outer polygon is in the
                                ' opening's own coordinates.
                                mysk = progettoCorrente.IstanzaProprieta.DizionarioStrutture(keyS)

                                ' One extra slot for repeating the first point. ReDim Preserve
                                ' keeps older values, but every slot used below is overwritten.
                                ReDim Preserve Punti3D(mysk.poligonoesterno.punti.Length)
                                heightp += str3D.H

                                For nu As Integer = 0 To mysk.poligonoesterno.punti.Length - 1
                                    ' Outline points are shifted by half the length and half the
                                    ' height, so the opening is centred on its first point.
                                    ' Example: Lunghezza 1.2 and H 0.8 put the point (0, 0) at
                                    ' (-0.6, -0.4) from the anchor.
                                    lungf = mysk.poligonoesterno.punti(nu).X - str3D.Lunghezza / 2
                                    eookd = mysk.poligonoesterno.punti(nu).Y - str3D.H / 2

                                    Punti3D(nu) = New devDept.Geometry.Point3D(paarxs + lungf, paarys + eookd, origineY3D)
                                Next

                                Punti3D(mysk.poligonoesterno.punti.Length) = Punti3D(0).Clone

                                ' Cutter: the outline extruded Spessore up from the base, then
                                ' turned by the opening's angle about its anchor.
                                Dim Finestra As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, Mesh.natureType.Smooth)

                                Finestra.ExtrudePlanar(0, 0, struttura.Spessore)

                                Finestra.Rotate((Math.PI * str3D.Grafica.AngoloRotazione) / 180, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(paarxs, paarys, 0))

                                ' A failed Difference returns Nothing and leaves the slab
                                ' unchanged. On success, the cutter is recorded for the host and
                                ' the slab is replaced by the first resulting piece.
                                If Not devDept.Eyeshot.Entities.Solid.Difference(Geometria, Finestra.ConvertToSolid()) Is Nothing Then
                                    Finestra.EntityData = str3D
                                    ' TRED_inserisciInDizionario records the cutter solid under
                                    ' the floor's GUID.
                                    TRED_inserisciInDizionario(struttura.GUID, Finestra.ConvertToSolid)
                                    Geometria = devDept.Eyeshot.Entities.Solid.Difference(Geometria, Finestra.ConvertToSolid())(0)

                                    Geometria.Selected = struttura.Grafica.Selezionata
                                    Geometria.Selectable = Not struttura.Grafica.Bloccato

                                    Geometria.ColorMethod = colorMethodType.byEntity
                                    Disegna_GetGrafica(struttura, c)
                                    Geometria.Color = c
                                End If

                                ' Frame: the outline as a 5 cm slab with each inner polygon
                                ' subtracted in turn; a subtraction that fails leaves that pane
                                ' filled.
                                Dim finestra2Dm As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, Mesh.natureType.Smooth)

                                finestra2Dm.ExtrudePlanar(0, 0, 0.05)
                                finestra2Dm.Rotate((Math.PI * str3D.Grafica.AngoloRotazione) / 180, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(paarxs, paarys, 0))

                                Dim finestra2D As devDept.Eyeshot.Entities.Solid = finestra2Dm.ConvertToSolid()
                                For i As Integer = 0 To mysk.poligoniinterni.Count - 1
                                    ' Each inner ring gets the same centring and a repeated first
                                    ' point.
                                    ReDim Preserve poliInternFFralliC(mysk.poligoniinterni.Item(i).punti.Length)
                                    For kju As Integer = 0 To mysk.poligoniinterni.Item(i).punti.Length - 1
                                        lungf = mysk.poligoniinterni.Item(i).punti(kju).X - str3D.Lunghezza / 2
                                        eookd = mysk.poligoniinterni.Item(i).punti(kju).Y - str3D.H / 2

                                        poliInternFFralliC(kju) = New devDept.Geometry.Point3D(paarxs + lungf, paarys + eookd, origineY3D)
                                    Next
                                    poliInternFFralliC(mysk.poligoniinterni.Item(i).punti.Length) = poliInternFFralliC(0).Clone

                                    Dim finesta2Dm As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(poliInternFFralliC, Mesh.natureType.Smooth)
                                    finesta2Dm.ExtrudePlanar(0, 0, 0.05)
                                    finesta2Dm.Rotate((Math.PI * str3D.Grafica.AngoloRotazione) / 180, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(paarxs, paarys, 0))

                                    If Not devDept.Eyeshot.Entities.Solid.Difference(finestra2D, finesta2Dm.ConvertToSolid()) Is Nothing Then
                                        finestra2D = devDept.Eyeshot.Entities.Solid.Difference(finestra2D, finesta2Dm.ConvertToSolid())(0)
                                    End If
                                Next
                                If Not finestra2D Is Nothing Then
                                    ' Raised by Spessore / 2 - 0.025, centring the 5 cm frame on
                                    ' half the floor thickness.
                                    finestra2D.Translate(0, 0, struttura.Spessore / 2 - (0.05 / 2))

                                    entità3d.Add(finestra2D)

                                    ' Wooden frames use c3Dstanza; others use c3Dgrad.
                                    If mysk.TelaioLegno Then
                                        entità3d.Item(entità3d.Count - 1).Color = c3Dstanza
                                    Else
                                        entità3d.Item(entità3d.Count - 1).Color = c3Dgrad
                                    End If
                                    entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                End If

                                ' Glass: a flat outline at half the floor thickness, coloured
                                ' cpontiOR and tagged with the opening so it can be picked.
                                Dim finestrabackup2D As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, Mesh.natureType.Smooth)
                                Disegna_GetGrafica(str3D, c)

                                finestrabackup2D.Selected = str3D.Grafica.Selezionata
                                finestrabackup2D.Selectable = Not str3D.Grafica.Bloccato
                                finestrabackup2D.ColorMethod = colorMethodType.byEntity
                                finestrabackup2D.Rotate((Math.PI * str3D.Grafica.AngoloRotazione) / 180, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(paarxs, paarys, 0))
                                finestrabackup2D.Translate(0, 0, struttura.Spessore / 2)

                                entità3d.Add(finestrabackup2D.ConvertToSolid())
                                entità3d.Item(entità3d.Count - 1).EntityData = str3D
                                entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                entità3d.Item(entità3d.Count - 1).Color = cpontiOR

                                If mostrano Then
                                    putente = New devDept.Eyeshot.Labels.LeaderAndText((Punti3D(1) + Punti3D(2)) / 2, str3D.Codice, descright, Color.Black, d)
                                    putente.Alignment = ContentAlignment.BottomCenter
                                    Viewport1.ActiveViewport.Labels.Add(putente)
                                End If

                                ' Bridges around the opening: one bar of radius 0.06 per edge,
                                ' with the last bar closing back to point 0. ColoriStrutture 12
                                ' forces green.
                                If pEdificio.Layers.LayerVisibile("PontiTermici_Verticali") AndAlso mysk.haPonteAssociato Then
                                    Dim barponte As Bar
                                    For mi2 As Integer = 0 To Punti3D.Length - 1
                                        If mi2 = Punti3D.Length - 1 Then
                                            barponte = New Bar(Punti3D(mi2), Punti3D(0), 0.06, 4)
                                        Else
                                            barponte = New Bar(Punti3D(mi2), Punti3D(mi2 + 1), 0.06, 4)
                                        End If
                                        barponte.Rotate((Math.PI * str3D.Grafica.AngoloRotazione) / 180, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(paarxs, paarys, 0))
                                        barponte.ColorMethod = colorMethodType.byEntity
                                        If pEdificio.My_Settings_ColoriStrutture = 12 Then
                                            barponte.Color = Color.Green
                                        Else
                                            barponte.Color = cpontiVS
                                        End If
                                        entità3d.Add(barponte)
                                    Next
                                End If
                            Next

                            Disegna_GetGrafica(struttura, c)
                            Geometria.Selected = struttura.Grafica.Selezionata
                            Geometria.Selectable = Not struttura.Grafica.Bloccato

                            If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                            End If

                            entità3d.Add(Geometria)

                            entità3d.Item(entità3d.Count - 1).EntityData = struttura
                            entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            entità3d.Item(entità3d.Count - 1).Color = c

                            If mostrano Then
                                putente = New devDept.Eyeshot.Labels.LeaderAndText((myBar3D(2) + myBar3D(3)) / 2, struttura.Codice, descright, Color.Black, d)
                                putente.Alignment = ContentAlignment.BottomCenter
                                Viewport1.ActiveViewport.Labels.Add(putente)
                            End If
                        End If

                    ' Ceiling: a slab hanging down from its 3D outline, with openings placed
                    ' relative to z_3d.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Soffitto
                        If Not pEdificio.Layers.LayerVisibile("Soffitti") Then Continue For

                        Dim vuotssf As Boolean

                        If struttura.Grafica.Punti.Count > 2 Then
                            vuotssf = struttura.Grafica.GetPoligono().GetArea() < 0.01
                        Else
                            vuotssf = True
                        End If

                        If vuotssf Then Continue For

                        ' Outline built from the level base and heights; it is extruded downward
                        ' by Spessore.
                        myBar3D = TreD_CreaPoligono3D(struttura, origineY3D, pEdificio.Livelli.Item(NumLiv).hPav, pEdificio.Livelli.Item(NumLiv).hSof, pEdificio.Livelli.Item(NumLiv).hNetta, True)

                        If myBar3D.Count > 2 Then
                            Dim muro_top As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(myBar3D, Mesh.natureType.Smooth)
                            muro_top.ExtrudePlanar(0, 0, -struttura.Spessore)

                            Geometria = muro_top.ConvertToSolid()
                            ' h_new = Spessore - hSof, and openings sit at z_3d - h_new. Example:
                            ' z_3d 3.0, Spessore 0.35 and hSof 0.3 give 2.95.
                            Dim h_new As Single = struttura.Spessore - pEdificio.Livelli.Item(NumLiv).hSof
                            strutturesegmenti = pEdificio.Livelli.Item(NumLiv).Strutture.GetFinestre(struttura.GUID)

                            For pf As Integer = 0 To strutturesegmenti.Count - 1
                                str3D = strutturesegmenti.Item(pf)
                                paarxs = str3D.Grafica.Punti.Item(0).X
                                paarys = str3D.Grafica.Punti.Item(0).Y

                                xi = Cos((Math.PI * str3D.Grafica.AngoloRotazione) / 180)
                                yi = Sin((Math.PI * str3D.Grafica.AngoloRotazione) / 180)

                                heightp = str3D.H / 2
                                If heightp = 0 Then heightp = 0.01

                                keyS = 2 & "|" & str3D.idDb.ToString
                                If Not progettoCorrente.IstanzaProprieta.DizionarioStrutture.ContainsKey(keyS) Then Continue For
                                mysk = progettoCorrente.IstanzaProprieta.DizionarioStrutture(keyS)

                                ReDim Preserve Punti3D(mysk.poligonoesterno.punti.Length)
                                heightp += str3D.H

                                Dim polabase As WW.Math.Geometry.Polygon2D = New WW.Math.Geometry.Polygon2D
                                For nu As Integer = 0 To mysk.poligonoesterno.punti.Length - 1
                                    lungf = mysk.poligonoesterno.punti(nu).X - str3D.Lunghezza / 2
                                    eookd = mysk.poligonoesterno.punti(nu).Y - str3D.H / 2
                                    ' Same centring as for floors, at Z z_3d - h_new; polabase
                                    ' collects the plan points for the centroid.
                                    Punti3D(nu) = New devDept.Geometry.Point3D(paarxs + lungf, paarys + eookd, z_3d - h_new)
                                    polabase.Add(New WW.Math.Point2D(Punti3D(nu).X, Punti3D(nu).Y))
                                Next
                                ' Ceiling openings turn about the centroid of their outline, not
                                ' about the anchor point used for floors.
                                Dim centro As New devDept.Geometry.Point3D(polabase.GetCentroid.Value.X, polabase.GetCentroid.Value.Y, 0)

                                Punti3D(mysk.poligonoesterno.punti.Length) = Punti3D(0).Clone
                                Dim Finestra As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, Mesh.natureType.Smooth)
                                Finestra.Rotate((Math.PI * str3D.Grafica.AngoloRotazione) / 180, devDept.Geometry.Vector3D.AxisZ, centro)

                                ' The cutter is extruded Spessore upward from z_3d - h_new.
                                Finestra.ExtrudePlanar(0, 0, struttura.Spessore)

                                If Not devDept.Eyeshot.Entities.Solid.Difference(Geometria, Finestra.ConvertToSolid()) Is Nothing Then
                                    Finestra.EntityData = str3D
                                    TRED_inserisciInDizionario(struttura.GUID, Finestra.ConvertToSolid)
                                    Geometria = devDept.Eyeshot.Entities.Solid.Difference(Geometria, Finestra.ConvertToSolid())(0)

                                    Geometria.Selected = struttura.Grafica.Selezionata
                                    Geometria.Selectable = Not struttura.Grafica.Bloccato

                                    Geometria.ColorMethod = colorMethodType.byEntity
                                    Disegna_GetGrafica(struttura, c)
                                    Geometria.Color = c
                                End If

                                Dim finestra2Dm As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, Mesh.natureType.Smooth)
                                finestra2Dm.ExtrudePlanar(0, 0, 0.05)
                                finestra2Dm.Rotate((Math.PI * str3D.Grafica.AngoloRotazione) / 180, devDept.Geometry.Vector3D.AxisZ, centro)

                                ' Frame and panes are built as for floors but turned about the
                                ' centroid, and the frame is raised by Spessore / 2 - 0.025.
                                Dim finestra2D As devDept.Eyeshot.Entities.Solid = finestra2Dm.ConvertToSolid()
                                For i As Integer = 0 To mysk.poligoniinterni.Count - 1
                                    ReDim Preserve poliInternFFralliC(mysk.poligoniinterni.Item(i).punti.Length)
                                    For kju As Integer = 0 To mysk.poligoniinterni.Item(i).punti.Length - 1
                                        lungf = mysk.poligoniinterni.Item(i).punti(kju).X - str3D.Lunghezza / 2
                                        eookd = mysk.poligoniinterni.Item(i).punti(kju).Y - str3D.H / 2

                                        poliInternFFralliC(kju) = New devDept.Geometry.Point3D(paarxs + lungf, paarys + eookd, z_3d - h_new)
                                    Next
                                    poliInternFFralliC(mysk.poligoniinterni.Item(i).punti.Length) = poliInternFFralliC(0).Clone

                                    Dim finesta2Dm As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(poliInternFFralliC, Mesh.natureType.Smooth)
                                    finesta2Dm.Rotate((Math.PI * str3D.Grafica.AngoloRotazione) / 180, devDept.Geometry.Vector3D.AxisZ, centro)

                                    finesta2Dm.ExtrudePlanar(0, 0, 0.05)

                                    If Not devDept.Eyeshot.Entities.Solid.Difference(finestra2D, finesta2Dm.ConvertToSolid()) Is Nothing Then
                                        finestra2D = devDept.Eyeshot.Entities.Solid.Difference(finestra2D, finesta2Dm.ConvertToSolid())(0)
                                    End If
                                Next
                                If Not finestra2D Is Nothing Then
                                    finestra2D.Translate(0, 0, struttura.Spessore / 2 - (0.05 / 2))

                                    entità3d.Add(finestra2D)

                                    If mysk.TelaioLegno Then
                                        entità3d.Item(entità3d.Count - 1).Color = c3Dstanza
                                    Else
                                        entità3d.Item(entità3d.Count - 1).Color = c3Dgrad
                                    End If
                                    entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                End If
                                Dim finestrabackup2D As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, Mesh.natureType.Smooth)
                                Disegna_GetGrafica(str3D, c)

                                finestrabackup2D.Selected = str3D.Grafica.Selezionata
                                finestrabackup2D.Selectable = Not str3D.Grafica.Bloccato
                                finestrabackup2D.ColorMethod = colorMethodType.byEntity
                                finestrabackup2D.Rotate((Math.PI * str3D.Grafica.AngoloRotazione) / 180, devDept.Geometry.Vector3D.AxisZ, centro)
                                finestrabackup2D.Translate(0, 0, struttura.Spessore / 2)

                                ' Unlike floor glass, ceiling glass is registered in
                                ' entità3dDizionario under the opening's GUID.
                                If Not entità3dDizionario.ContainsKey(strutturesegmenti.Item(pf).GUID) Then
                                    entità3dDizionario.Add(strutturesegmenti.Item(pf).GUID, entità3d.Count)
                                End If
                                entità3d.Add(finestrabackup2D.ConvertToSolid())
                                entità3d.Item(entità3d.Count - 1).EntityData = str3D
                                entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                entità3d.Item(entità3d.Count - 1).Color = cpontiOR

                                If mostrano Then
                                    putente = New devDept.Eyeshot.Labels.LeaderAndText((Punti3D(1) + Punti3D(2)) / 2, str3D.Codice, descright, Color.Black, d)
                                    putente.Alignment = ContentAlignment.BottomCenter
                                    Viewport1.ActiveViewport.Labels.Add(putente)
                                End If

                                If pEdificio.Layers.LayerVisibile("PontiTermici_Verticali") AndAlso mysk.haPonteAssociato Then
                                    Dim barponte As Bar
                                    ' Bars run between consecutive points; since the last point
                                    ' repeats the first, the outline closes without wrapping
                                    ' around. They are lifted by Spessore / 2 and turned about the
                                    ' centroid.
                                    For mi2 As Integer = 0 To Punti3D.Length - 2
                                        barponte = New Bar(CType(Punti3D(mi2).Clone, devDept.Geometry.Point3D), CType(Punti3D(mi2 + 1).Clone, devDept.Geometry.Point3D), 0.06, 4)
                                        barponte.Translate(0, 0, struttura.Spessore / 2)
                                        barponte.Rotate((Math.PI * str3D.Grafica.AngoloRotazione) / 180, devDept.Geometry.Vector3D.AxisZ, centro)
                                        barponte.ColorMethod = colorMethodType.byEntity
                                        If pEdificio.My_Settings_ColoriStrutture = 12 Then
                                            barponte.Color = Color.Green
                                        Else
                                            barponte.Color = cpontiVS
                                        End If
                                        entità3d.Add(barponte)
                                    Next
                                End If
                            Next

                            Disegna_GetGrafica(struttura, c)
                            Geometria.Selected = struttura.Grafica.Selezionata
                            Geometria.Selectable = Not struttura.Grafica.Bloccato

                            If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                            End If

                            entità3d.Add(Geometria)

                            entità3d.Item(entità3d.Count - 1).EntityData = struttura
                            entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            entità3d.Item(entità3d.Count - 1).Color = c

                            If mostrano Then
                                putente = New devDept.Eyeshot.Labels.LeaderAndText((myBar3D(2) + myBar3D(3)) / 2, struttura.Codice, descright, Color.Black, d)
                                putente.Alignment = ContentAlignment.BottomCenter
                                Viewport1.ActiveViewport.Labels.Add(putente)
                            End If
                        End If

                    ' Roof: a sloped slab with skylights placed on its plane.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura
                        If Not pEdificio.Layers.LayerVisibile("Coperture") Then Continue For

                        ' The outline points carry the roof's Z, and the outline is extruded down
                        ' by Spessore.
                        myBar3D = TreD_CreaPoligono3D2(struttura, origineY3D, pEdificio.Livelli.Item(NumLiv).hPav, pEdificio.Livelli.Item(NumLiv).hSof, pEdificio.Livelli.Item(NumLiv).hNetta, True)

                        If myBar3D.Count > 2 Then
                            Dim muro_top As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(myBar3D, Mesh.natureType.MulticolorSmooth)
                            muro_top.ExtrudePlanar(0, 0, -struttura.Spessore)

                            muro_top.Selected = struttura.Grafica.Selezionata
                            muro_top.Selectable = Not struttura.Grafica.Bloccato
                            Disegna_GetGrafica(struttura, c)

                            Dim solido_muro As devDept.Eyeshot.Entities.Solid = muro_top.ConvertToSolid

                            If Not solido_muro Is Nothing Then

                                Dim pt1 As devDept.Geometry.Point3D = myBar3D(0)
                                Dim pt2 As devDept.Geometry.Point3D = myBar3D(1)
                                Dim pt3 As devDept.Geometry.Point3D = myBar3D(2)

                                Dim piano As devDept.Geometry.Plane
                                ' Plane through the first three outline points; skylights are
                                ' mapped onto it.
                                piano = New devDept.Geometry.Plane(pt1, pt2, pt3)
                                Dim dp As Single

                                Dim h_new As Single = struttura.Spessore - pEdificio.Livelli.Item(NumLiv).hSof

                                strutturesegmenti = pEdificio.Livelli.Item(NumLiv).Strutture.GetFinestre(struttura.GUID)

                                ' Skylights are drawn only while the Finestre layer is visible.
                                If pEdificio.Layers.LayerVisibile("Finestre") Then

                                    For pf As Integer = 0 To strutturesegmenti.Count - 1

                                        str3D = strutturesegmenti.Item(pf)
                                        Dim paarxss As Single = str3D.Grafica.Punti.Item(0).X
                                        Dim paaryss As Single = str3D.Grafica.Punti.Item(0).Y

                                        keyS = 2 & "|" & str3D.idDb.ToString
                                        If Not progettoCorrente.IstanzaProprieta.DizionarioStrutture.ContainsKey(keyS) Then Continue For
                                        mysk = progettoCorrente.IstanzaProprieta.DizionarioStrutture(keyS)

                                        ReDim Preserve Punti3D(mysk.poligonoesterno.punti.Length)
                                        Dim polabase As New WW.Math.Geometry.Polygon2D

                                        ' Z of the plane above the skylight anchor, from a·x + b·y
                                        ' + c·z + d = 0: z = -(d + a·x + b·y) / c. Example: the
                                        ' plane z = 0.5x + 1 has (a, b, c, d) = (-0.5, 0, 1, -1),
                                        ' so x = 2 gives z = 2. A vertical plane (c = 0) has no
                                        ' such Z.
                                        dp = -(piano.Equation.D + piano.Equation.X * paarxss + piano.Equation.Y * paaryss) / piano.Equation.Z
                                        ' Moving the origin to the anchor makes PointAt take
                                        ' coordinates relative to the anchor, on the plane.
                                        piano.Origin = New devDept.Geometry.Point3D(paarxss, paaryss, dp)
                                        ' The first two outline points, centred and mapped onto
                                        ' the plane, show how the plane's own axes are turned in
                                        ' plan.
                                        Dim p_base1 As devDept.Geometry.Point3D = piano.PointAt(mysk.poligonoesterno.punti(0).X - str3D.Lunghezza / 2, mysk.poligonoesterno.punti(0).Y - str3D.H / 2)
                                        Dim p_base2 As devDept.Geometry.Point3D = piano.PointAt(mysk.poligonoesterno.punti(1).X - str3D.Lunghezza / 2, mysk.poligonoesterno.punti(1).Y - str3D.H / 2)

                                        Dim v_query As devDept.Geometry.Vector3D = New devDept.Geometry.Vector3D(1, 0, 0)
                                        Dim v_base As devDept.Geometry.Vector3D = New devDept.Geometry.Vector3D(p_base2.X - p_base1.X, p_base2.Y - p_base1.Y, 0)
                                        v_base.Normalize()

                                        ' Angle between plan X and that first edge, negated and
                                        ' converted to degrees. The opening's AngoloRotazione is
                                        ' then added or subtracted according to whether the plane
                                        ' normal points toward -X or +X.
                                        Dim angle As Single = -devDept.Geometry.Vector3D.AngleBetween(v_query, v_base)
                                        angle = angle * (180 / Math.PI)
                                        If piano.AxisZ.X < 0 Then
                                            angle = angle + str3D.Grafica.AngoloRotazione
                                        Else
                                            angle = angle - str3D.Grafica.AngoloRotazione
                                        End If

                                        For nu As Integer = 0 To mysk.poligonoesterno.punti.Length - 1

                                            lungf = mysk.poligonoesterno.punti(nu).X - str3D.Lunghezza / 2
                                            eookd = mysk.poligonoesterno.punti(nu).Y - str3D.H / 2

                                            ' TreD_ruotaPunto is called to turn (lungf, eookd)
                                            ' about (0, 0) by angle; the next line maps the
                                            ' updated pair onto the plane.
                                            TreD_ruotaPunto(0, 0, lungf, eookd, angle)
                                            Punti3D(nu) = piano.PointAt(lungf, eookd)
                                            polabase.Add(New WW.Math.Point2D(Punti3D(nu).X, Punti3D(nu).Y))
                                        Next

                                        Punti3D(mysk.poligonoesterno.punti.Length) = Punti3D(0).Clone
                                        Dim Finestra As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, Mesh.natureType.MulticolorPlain)
                                        ' Cutter: lifted 2 cm and then extruded down Spessore + 4
                                        ' cm, so it overshoots both faces by 2 cm. Example:
                                        ' Spessore 0.3 gives a cutter from +0.02 to -0.32 relative
                                        ' to the outline.
                                        Finestra.Translate(0, 0, 0.02)
                                        Finestra.ExtrudePlanar(0, 0, -(struttura.Spessore + 0.04))

                                        If Not devDept.Eyeshot.Entities.Solid.Difference(solido_muro, Finestra.ConvertToSolid()) Is Nothing Then
                                            Finestra.EntityData = str3D
                                            TRED_inserisciInDizionario(struttura.GUID, Finestra.ConvertToSolid)
                                            ' The cutter just recorded for this roof is the last
                                            ' entry of its apertureGBXML list, and it is tagged
                                            ' here with the skylight.
                                            apertureGBXML(struttura.GUID)(apertureGBXML(struttura.GUID).Count - 1).EntityData = str3D
                                            solido_muro = devDept.Eyeshot.Entities.Solid.Difference(solido_muro, Finestra.ConvertToSolid())(0)
                                        End If
                                        ' Skylight frame: 5 cm thick, with its panes subtracted.
                                        Dim NE As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, Mesh.natureType.MulticolorPlain)

                                        NE.ExtrudePlanar(0, 0, 0.05)

                                        Dim NE_solido As devDept.Eyeshot.Entities.Solid = NE.ConvertToSolid()
                                        For i As Integer = 0 To mysk.poligoniinterni.Count - 1
                                            ReDim Preserve poliInternFFralliC(mysk.poligoniinterni.Item(i).punti.Length)
                                            ' Inner rings are read backward. Pane cutters are 7 cm
                                            ' thick so they pass through the 5 cm frame, and a
                                            ' pane that cannot be subtracted is added as a solid
                                            ' of its own.
                                            For kju As Integer = mysk.poligoniinterni.Item(i).punti.Length - 1 To 0 Step -1

                                                lungf = mysk.poligoniinterni.Item(i).punti(kju).X - str3D.Lunghezza / 2
                                                eookd = mysk.poligoniinterni.Item(i).punti(kju).Y - str3D.H / 2

                                                TreD_ruotaPunto(0, 0, lungf, eookd, angle)

                                                poliInternFFralliC(kju) = piano.PointAt(lungf, eookd)
                                            Next
                                            poliInternFFralliC(mysk.poligoniinterni.Item(i).punti.Length) = poliInternFFralliC(0).Clone

                                            Dim int_mesh As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(poliInternFFralliC, Mesh.natureType.MulticolorPlain)
                                            int_mesh.ExtrudePlanar(0, 0, 0.07)

                                            Dim int_solido As devDept.Eyeshot.Entities.Solid = int_mesh.ConvertToSolid()
                                            If Not devDept.Eyeshot.Entities.Solid.Difference(NE_solido, int_solido) Is Nothing Then
                                                NE_solido = devDept.Eyeshot.Entities.Solid.Difference(NE_solido, int_mesh.ConvertToSolid())(0)
                                            Else
                                                entità3d.Add(int_solido)
                                            End If
                                        Next
                                        If Not NE_solido Is Nothing Then
                                            ' Moved down by (Spessore + 0.05) / 2, centring the
                                            ' frame on half the roof depth. Example: Spessore 0.3
                                            ' moves it down 0.175.
                                            NE_solido.Translate(0, 0, -(struttura.Spessore + 0.05) / 2)

                                            entità3d.Add(NE_solido)

                                            If mysk.TelaioLegno Then
                                                entità3d.Item(entità3d.Count - 1).Color = c3Dstanza
                                            Else
                                                entità3d.Item(entità3d.Count - 1).Color = c3Dgrad
                                            End If
                                            entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity

                                        End If

                                        Dim finestrabackup2D As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, Mesh.natureType.Smooth)
                                        Disegna_GetGrafica(str3D, c)

                                        finestrabackup2D.Selected = str3D.Grafica.Selezionata
                                        finestrabackup2D.Selectable = Not str3D.Grafica.Bloccato
                                        finestrabackup2D.ColorMethod = colorMethodType.byEntity
                                        ' Glass half the roof thickness below the outline.
                                        finestrabackup2D.Translate(0, 0, -struttura.Spessore / 2)

                                        If Not entità3dDizionario.ContainsKey(strutturesegmenti.Item(pf).GUID) Then
                                            entità3dDizionario.Add(strutturesegmenti.Item(pf).GUID, entità3d.Count)
                                        End If
                                        entità3d.Add(finestrabackup2D.ConvertToSolid())
                                        entità3d.Item(entità3d.Count - 1).EntityData = str3D
                                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                        entità3d.Item(entità3d.Count - 1).Color = cpontiOR

                                        If mostrano Then
                                            putente = New devDept.Eyeshot.Labels.LeaderAndText((Punti3D(1) + Punti3D(2)) / 2, str3D.Codice, descright, Color.Black, d)
                                            putente.Alignment = ContentAlignment.BottomCenter
                                            Viewport1.ActiveViewport.Labels.Add(putente)
                                        End If

                                        ' Skylight bridges follow the wizard mode. Mode 0 draws
                                        ' every edge, mode 1 only edges whose two ends sit at the
                                        ' lowest Z of the outline, and mode 2 edges aligned with X
                                        ' or Y in plan whose ends differ in height. Bars have
                                        ' radius 0.06 and sit Spessore / 2 down.
                                        If pEdificio.Layers.LayerVisibile("PontiTermici_Verticali") AndAlso mysk.haPonteAssociato AndAlso Archivi.ClGlobal.prog IsNot Nothing AndAlso Archivi.ClGlobal.prog.Wizard IsNot Nothing Then
                                            Select Case Archivi.ClGlobal.prog.Wizard.IG_Ponti_Lucernari_modo
                                                Case 0 ' PT trilaterale
                                                    Dim barponte As Bar
                                                    For mi2 As Integer = 0 To Punti3D.Length - 2
                                                        barponte = New Bar(CType(Punti3D(mi2).Clone, devDept.Geometry.Point3D), CType(Punti3D(mi2 + 1).Clone, devDept.Geometry.Point3D), 0.06, 4)
                                                        barponte.Translate(0, 0, -struttura.Spessore / 2)
                                                        barponte.ColorMethod = colorMethodType.byEntity
                                                        If pEdificio.My_Settings_ColoriStrutture = 12 Then
                                                            barponte.Color = Color.Green
                                                        Else
                                                            barponte.Color = cpontiSL
                                                        End If
                                                        entità3d.Add(barponte.Clone)
                                                    Next
                                                Case 1 'Linea in alto
                                                    Dim minZ As Double = Double.MaxValue
                                                    For mi2 As Integer = 0 To Punti3D.Length - 1
                                                        If Punti3D(mi2).Z < minZ Then
                                                            minZ = Punti3D(mi2).Z
                                                        End If
                                                    Next
                                                    For mi2 As Integer = 0 To Punti3D.Length - 2
                                                        If Punti3D(mi2).Z = minZ AndAlso Punti3D(mi2 + 1).Z = minZ Then
                                                            Dim barponte As Bar = New Bar(CType(Punti3D(mi2).Clone, devDept.Geometry.Point3D), CType(Punti3D(mi2 + 1).Clone, devDept.Geometry.Point3D), 0.06, 4)
                                                            barponte.Translate(0, 0, -struttura.Spessore / 2)
                                                            barponte.ColorMethod = colorMethodType.byEntity
                                                            If pEdificio.My_Settings_ColoriStrutture = 12 Then
                                                                barponte.Color = Color.Green
                                                            Else
                                                                barponte.Color = cpontiSL
                                                            End If
                                                            entità3d.Add(barponte.Clone)
                                                        End If
                                                    Next

                                                Case 2
                                                    For mi2 As Integer = 0 To Punti3D.Length - 2
                                                        If Punti3D(mi2).X = Punti3D(mi2 + 1).X OrElse Punti3D(mi2).Y = Punti3D(mi2 + 1).Y Then
                                                            If Not (Punti3D(mi2).Z = Punti3D(mi2 + 1).Z) Then
                                                                Dim barponte As Bar = New Bar(CType(Punti3D(mi2).Clone, devDept.Geometry.Point3D), CType(Punti3D(mi2 + 1).Clone, devDept.Geometry.Point3D), 0.06, 4)
                                                                barponte.Translate(0, 0, -struttura.Spessore / 2)
                                                                barponte.ColorMethod = colorMethodType.byEntity
                                                                If pEdificio.My_Settings_ColoriStrutture = 12 Then
                                                                    barponte.Color = Color.Green
                                                                Else
                                                                    barponte.Color = cpontiSL
                                                                End If
                                                                entità3d.Add(barponte.Clone)
                                                            End If
                                                        End If
                                                    Next
                                                Case Else

                                            End Select

                                        End If
                                    Next
                                End If
                                ' The cut roof is added, then one point entity per outline vertex
                                ' tagged GUID|index, then the label.
                                Disegna_GetGrafica(struttura, c)
                                If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                    entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                                End If

                                entità3d.Add(solido_muro)

                                entità3d.Item(entità3d.Count - 1).EntityData = struttura
                                entità3d.Item(entità3d.Count - 1).Color = c
                                entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity

                                For t1 As Integer = 0 To myBar3D.Count - 1
                                    entità3d.Add(New devDept.Eyeshot.Entities.Point(myBar3D.Item(t1), 3))
                                    entità3d.Item(entità3d.Count - 1).EntityData = struttura.GUID & "|" & t1
                                    entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                    entità3d.Item(entità3d.Count - 1).Color = c
                                Next

                                If mostrano Then
                                    putente = New devDept.Eyeshot.Labels.LeaderAndText((myBar3D(2) + myBar3D(3)) / 2, struttura.Codice, descright, Color.Black, d)
                                    putente.Alignment = ContentAlignment.BottomCenter
                                    Viewport1.ActiveViewport.Labels.Add(putente)
                                End If
                            End If
                        End If

                    ' Skylight drawn as a standalone element: its own 3D outline extruded down, on
                    ' the roof layer.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Lucernario
                        If Not pEdificio.Layers.LayerVisibile("Coperture") Then Continue For

                        myBar3D = TreD_CreaPoligono3D2(struttura, origineY3D, pEdificio.Livelli.Item(NumLiv).hPav, pEdificio.Livelli.Item(NumLiv).hSof, pEdificio.Livelli.Item(NumLiv).hNetta, True)

                        'valore di default
                        If struttura.Spessore <= 0 Then struttura.Spessore = 0.05

                        ' A thickness of zero or less has just been replaced in the model by 0.05,
                        ' so the extrusion always has depth.
                        Dim obj As Mesh = Mesh.CreatePlanar(myBar3D, Mesh.natureType.Smooth)
                        obj.ExtrudePlanar(0, 0, -struttura.Spessore)

                        obj.Selected = struttura.Grafica.Selezionata
                        obj.Selectable = Not struttura.Grafica.Bloccato
                        Disegna_GetGrafica(struttura, c)
                        If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                            entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                        End If

                        entità3d.Add(obj.ConvertToSolid())

                        entità3d.Item(entità3d.Count - 1).EntityData = struttura
                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d.Item(entità3d.Count - 1).Color = c
                        For t1 As Integer = 0 To myBar3D.Count - 1
                            ' Vertex handles here are size 8 instead of 3.
                            entità3d.Add(New devDept.Eyeshot.Entities.Point(myBar3D.Item(t1), 8))
                            entità3d.Item(entità3d.Count - 1).EntityData = struttura.GUID & "|" & t1
                            entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            entità3d.Item(entità3d.Count - 1).Color = c
                        Next

                        If mostrano Then
                            putente = New devDept.Eyeshot.Labels.LeaderAndText((myBar3D(2) + myBar3D(3)) / 2, struttura.Codice, descright, Color.Black, d)
                            putente.Alignment = ContentAlignment.BottomCenter
                            Viewport1.ActiveViewport.Labels.Add(putente)
                        End If

                    ' Wall: the solid is built in one of three ways (crest profile, IFC polygon,
                    ' or plan polygon with height cuts). Each hosted door or window is then cut
                    ' out and dressed with frame, glass, bridges, boxes and shading.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete

                        If Not pEdificio.Layers.LayerVisibile("Pareti") Then Continue For

                        ' Lift by hPav - q_pav for this case; it is undone at the end, after the
                        ' IFC override below is undone.
                        paardh = pEdificio.Livelli.Item(NumLiv).hPav - q_pav
                        origineY3D = origineY3D + paardh

                        myBar3D = New List(Of devDept.Geometry.Point3D)

                        ' isFloating marks that origineY3D was replaced by the IFC polygon's
                        ' lowest Z; y_e keeps the lifted base so it can be restored.
                        Dim isFloating As Boolean
                        Dim y_e As Single = origineY3D
                        isFloating = False
                        Geometria = Nothing

                        struttura.GetVertex(ck1, ck2, ck3, ck4)

                        ' The axis runs from the midpoint of ck1 and ck4 to the midpoint of ck2
                        ' and ck3, with length lungf. Example: corners (0,0), (5,0), (5,0.3),
                        ' (0,0.3) give the axis (0,0.15) to (5,0.15) and lungf 5.
                        paarxs = (ck1.X + ck4.X) / 2
                        paarys = (ck1.Y + ck4.Y) / 2
                        paarxe = (ck2.X + ck3.X) / 2
                        paarye = (ck2.Y + ck3.Y) / 2
                        lungf = Sqrt((paarxe - paarxs) ^ 2 + (paarye - paarys) ^ 2)

                        e = False
                        enter = False

                        Try

                            dirInput = New devDept.Geometry.Vector3D(paarxe - paarxs, paarye - paarys, 0)
                            dirInput.Normalize()

                            kn = New devDept.Geometry.Vector3D(0, 0, 1)
                            ' dir × Z is the right-hand normal of the axis and is the thickness
                            ' direction for crest and IFC walls. Example: an axis along +X gives
                            ' (0, -1, 0).
                            kn2 = devDept.Geometry.Vector3D.Cross(dirInput, kn)
                            kn2.Normalize()

                            ' Crest wall: a vertical profile traced from ck1 along the bottom to
                            ' ck2, up to H2, back along the top through the crests, and down from
                            ' H1. The profile is then extruded by Spessore along the normal.
                            If struttura.Creste.Count > 0 Then

                                myBar3D.Add(New devDept.Geometry.Point3D(ck1.X, ck1.Y, origineY3D))

                                For k As Integer = 0 To struttura.Creste.Count - 1
                                    ' Bottom points sit at each crest's X, measured from ck1.
                                    myBar3D.Add(New devDept.Geometry.Point3D(ck1.X + struttura.Creste.Item(k).X * dirInput.X, ck1.Y + struttura.Creste.Item(k).X * dirInput.Y, origineY3D))
                                Next
                                myBar3D.Add(New devDept.Geometry.Point3D(ck2.X, ck2.Y, origineY3D))
                                myBar3D.Add(New devDept.Geometry.Point3D(ck2.X, ck2.Y, struttura.H2 + origineY3D))

                                For k As Integer = struttura.Creste.Count - 1 To 0 Step -1
                                    ' Top points are mirrored: the crest's X is measured from the
                                    ' far end, at height crest Y. Example: lungf 5 and a crest (2,
                                    ' 4) give a bottom point 2 from ck1 and a top point 3 from ck1
                                    ' at height 4.
                                    myBar3D.Add(New devDept.Geometry.Point3D(ck1.X + (lungf - struttura.Creste.Item(k).X) * dirInput.X, ck1.Y + (lungf - struttura.Creste.Item(k).X) * dirInput.Y, struttura.Creste.Item(k).Y + origineY3D))
                                Next
                                myBar3D.Add(New devDept.Geometry.Point3D(ck1.X, ck1.Y, struttura.H1 + origineY3D))

                                Geometria = Tred_GetSolido(myBar3D.ToArray, kn2 * struttura.Spessore, 0)

                            Else
                                ' IFC wall: the stored 3D polygon is used as it is, and origineY3D
                                ' becomes its lowest Z, so the openings below are placed from
                                ' there.
                                If Not struttura.Grafica.PoligonoIFC Is Nothing AndAlso struttura.Grafica.PoligonoIFC.Count > 0 Then
                                    origineY3D = Single.MaxValue
                                    For mmp2 As Integer = 0 To struttura.Grafica.PoligonoIFC.Count - 1
                                        myBar3D.Add(New devDept.Geometry.Point3D(struttura.Grafica.PoligonoIFC(mmp2).X, struttura.Grafica.PoligonoIFC(mmp2).Y, struttura.Grafica.PoligonoIFC(mmp2).Z))
                                        origineY3D = Math.Min(origineY3D, struttura.Grafica.PoligonoIFC(mmp2).Z)
                                    Next
                                    ' origineY3D stays at Single.MaxValue only if every point's Z
                                    ' is that value; the lifted base is then kept instead.
                                    If origineY3D = Single.MaxValue Then
                                        origineY3D = y_e
                                    Else
                                        isFloating = True
                                    End If
                                    ' Walls aligned sotto are extruded to the other side.
                                    If struttura.Allineamento = Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.sotto Then
                                        kn2.Negate()
                                    End If
                                    Geometria = Tred_GetSolido(myBar3D.ToArray, kn2 * struttura.Spessore, 0)
                                Else
                                    ' Plan wall: the plan polygon Polig laid at the base and
                                    ' extruded vertically.
                                    For nusc As Integer = 0 To struttura.Grafica.Polig.Count - 1
                                        Dim ptPolig As Drawing.PointF = struttura.Grafica.Polig(nusc)
                                        myBar3D.Add(New devDept.Geometry.Point3D(ptPolig.X, ptPolig.Y, origineY3D))
                                    Next

                                    If Not struttura.DimensioniAuto Then
                                        ' Manual sizes: the wall is extruded to the taller end
                                        ' plus HSotto, and the top is cut by the plane through (0,
                                        ' H1) and (L, H2) above HSotto, as for parapets. Example:
                                        ' H1 3, H2 2.5 and HSotto 0.2 extrude 3.2 and cut through
                                        ' ck2 at 2.7.
                                        Geometria = Tred_GetSolido(myBar3D.ToArray, kn * (Math.Max(struttura.H1, struttura.H2) + struttura.HSotto), 0)
                                        Dim angleke As Single = Math.Atan((struttura.H1 - struttura.H2) / lungf)
                                        Dim versdz As Single = Sqrt(Math.Pow(lungf, 2) + Math.Pow(struttura.H2 - struttura.H1, 2))
                                        Dim versk As New devDept.Geometry.Vector3D(versdz * Sin(angleke) * (paarxe - paarxs) / lungf, versdz * Sin(angleke) * (paarye - paarys) / lungf, versdz * Cos(angleke))
                                        Dim gpk As New devDept.Geometry.Plane(New devDept.Geometry.Point3D(ck2.X, ck2.Y, origineY3D + struttura.H2 + struttura.HSotto), versk)
                                        If Geometria.CutBy(gpk) = booleanFailureType.Failure Then
                                            gpk.Translate(0, 0, 0.001)
                                            Geometria.CutBy(gpk)
                                        End If

                                        enter = True
                                    Else
                                        ' Automatic sizes: with a sloped bottom (HSotto and
                                        ' HSotto2 differing by more than 0.01) the wall is
                                        ' extruded H1 and cut below. Otherwise it is extruded H1 -
                                        ' HSotto and e is set: opening cutters are lowered by
                                        ' HSotto, and the wall is raised by HSotto after the
                                        ' openings are cut.
                                        If Math.Abs(struttura.HSotto - struttura.HSotto2) > 0.01 Then
                                            Geometria = Tred_GetSolido(myBar3D.ToArray, kn * struttura.H1, 0)
                                        Else
                                            Geometria = Tred_GetSolido(myBar3D.ToArray, kn * (struttura.H1 - struttura.HSotto), 0)
                                            e = True
                                        End If
                                    End If
                                    ' The bottom cut runs for manual walls and for sloped bottoms,
                                    ' through ck1 at HSotto with the reversed normal.
                                    If enter OrElse Math.Abs(struttura.HSotto - struttura.HSotto2) > 0.01 Then
                                        Dim angleke As Single = Math.Atan((struttura.HSotto - struttura.HSotto2) / lungf)
                                        Dim versdz As Single = Sqrt(Math.Pow(lungf, 2) + Math.Pow(struttura.HSotto2 - struttura.HSotto, 2))
                                        Dim versk As New devDept.Geometry.Vector3D(versdz * Sin(angleke) * (paarxe - paarxs) / lungf, versdz * Sin(angleke) * (paarye - paarys) / lungf, versdz * Cos(angleke))
                                        versk = versk * (-1)
                                        Dim gpk As New devDept.Geometry.Plane(New devDept.Geometry.Point3D(ck1.X, ck1.Y, origineY3D + struttura.HSotto), versk)
                                        If Geometria.CutBy(gpk) = booleanFailureType.Failure Then
                                            gpk.Translate(0, 0, 0.001)
                                            Geometria.CutBy(gpk)
                                        End If
                                    End If
                                End If
                            End If
                            If Not Geometria Is Nothing Then
                                Geometria.Selected = struttura.Grafica.Selezionata
                                Geometria.Selectable = Not struttura.Grafica.Bloccato
                                Geometria.ColorMethod = colorMethodType.byEntity
                                Disegna_GetGrafica(struttura, c)
                                Geometria.Color = c
                            End If
                        Catch

                        End Try

                        ' Openings are processed only when a wall solid exists; an exception while
                        ' building it leaves Geometria Nothing.
                        If Not Geometria Is Nothing Then

                            strutturesegmenti = pEdificio.Livelli.Item(NumLiv).Strutture.GetFinestre(struttura.GUID)

                            For v As Integer = 0 To strutturesegmenti.Count - 1

                                str = strutturesegmenti.Item(v)
                                ' Windows and doors follow their own layers; other opening types
                                ' are always processed.
                                If str.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.VanoFinestra Then
                                    If Not pEdificio.Layers.LayerVisibile("Finestre") Then
                                        Continue For
                                    End If
                                End If
                                If str.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.VanoPorta Then
                                    If Not pEdificio.Layers.LayerVisibile("Porte") Then
                                        Continue For
                                    End If
                                End If

                                ' Openings with no length or zero height are skipped.
                                If str.Lunghezza <= 0 Or str.H = 0 Then Continue For
                                ' Unit direction of the wall in plan. Positions along the wall are
                                ' distances times (xi, yi) from the axis start.
                                xi = struttura.Versore_Dx()
                                yi = struttura.Versore_Dy()

                                ' dz is where the opening starts along the axis, with 0 replaced
                                ' by 0.01; dy, set below, is its end, 1 cm short. Example:
                                ' DistanzadaP1 2.0 and Lunghezza 1.2 give dz 1.4 and dy 2.59.
                                dz = str.DistanzadaP1 - str.Lunghezza / 2
                                If dz = 0 Then dz = 0.01
                                ' Sill height: HDaTerra above the base, plus HSotto for manual
                                ' walls; 0 becomes 0.01.
                                heightp = str.HDaTerra
                                If Not struttura.DimensioniAuto Then
                                    heightp = heightp + struttura.HSotto
                                End If
                                If heightp = 0 Then heightp = 0.01

                                dy = dz + str.Lunghezza - 0.01

                                ' vers_z is the wall's outward normal, or the normal to its axis
                                ' when no room is set. Frames, handles, boxes and shutters are
                                ' offset along it.
                                Dim vers_z As WW.Math.Vector2D = struttura.VersoreEsterno
                                If struttura.GUIDLocale = "" Then vers_z = New WW.Math.Vector2D(yi, -xi)

                                keyS = 2 & "|" & str.idDb.ToString
                                ' Doors, and any other opening whose key 2|idDb is not in
                                ' DizionarioStrutture, get a plain rectangular opening with a
                                ' simple frame, panel and handles.
                                If str.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.VanoPorta OrElse Not progettoCorrente.IstanzaProprieta.DizionarioStrutture.ContainsKey(keyS) Then

                                    ReDim Preserve Punti3D(4)

                                    ' Rectangle from (dz, sill) to (dy, sill + H), closed by
                                    ' repeating the start point.
                                    Punti3D(4) = New devDept.Geometry.Point3D(paarxs + dz * xi, paarys + dz * yi, origineY3D + heightp)
                                    Punti3D(3) = New devDept.Geometry.Point3D(paarxs + (dy) * xi, paarys + (dy) * yi, origineY3D + heightp)
                                    Punti3D(2) = New devDept.Geometry.Point3D(paarxs + (dy) * xi, paarys + (dy) * yi, origineY3D + heightp + str.H)
                                    Punti3D(1) = New devDept.Geometry.Point3D(paarxs + dz * xi, paarys + dz * yi, origineY3D + heightp + str.H)
                                    Punti3D(0) = New devDept.Geometry.Point3D(paarxs + dz * xi, paarys + dz * yi, origineY3D + heightp)

                                    ' Inner rectangle inset 10 cm on every side; the ring between
                                    ' the two rectangles is the frame.
                                    Dim pad As Single = 0.1

                                    Dim puntig2(0)() As devDept.Geometry.Point3D
                                    ReDim Preserve puntig2(0)(4)
                                    puntig2(0)(4) = New devDept.Geometry.Point3D(paarxs + (dz + pad) * xi, paarys + (dz + pad) * yi, origineY3D + heightp + pad)
                                    puntig2(0)(3) = New devDept.Geometry.Point3D(paarxs + (dy - pad) * xi, paarys + (dy - pad) * yi, origineY3D + heightp + pad)
                                    puntig2(0)(2) = New devDept.Geometry.Point3D(paarxs + (dy - pad) * xi, paarys + (dy - pad) * yi, origineY3D + heightp + str.H - pad)
                                    puntig2(0)(1) = New devDept.Geometry.Point3D(paarxs + (dz + pad) * xi, paarys + (dz + pad) * yi, origineY3D + heightp + str.H - pad)
                                    puntig2(0)(0) = New devDept.Geometry.Point3D(paarxs + (dz + pad) * xi, paarys + (dz + pad) * yi, origineY3D + heightp + pad)

                                    ' Two small handle outlines, 2 cm tall at mid-height near the
                                    ' end dy: one 2 cm wide and one 12 cm wide.
                                    Dim maniglia(4) As devDept.Geometry.Point3D
                                    maniglia(4) = New devDept.Geometry.Point3D(paarxs + (dy - 0.06) * xi, paarys + (dy - 0.06) * yi, origineY3D + heightp + str.H / 2 - 0.01)
                                    maniglia(3) = New devDept.Geometry.Point3D(paarxs + (dy - 0.04) * xi, paarys + (dy - 0.04) * yi, origineY3D + heightp + str.H / 2 - 0.01)
                                    maniglia(2) = New devDept.Geometry.Point3D(paarxs + (dy - 0.04) * xi, paarys + (dy - 0.04) * yi, origineY3D + heightp + str.H / 2 + 0.01)
                                    maniglia(1) = New devDept.Geometry.Point3D(paarxs + (dy - 0.06) * xi, paarys + (dy - 0.06) * yi, origineY3D + heightp + str.H / 2 + 0.01)
                                    maniglia(0) = New devDept.Geometry.Point3D(paarxs + (dy - 0.06) * xi, paarys + (dy - 0.06) * yi, origineY3D + heightp + str.H / 2 - 0.01)

                                    Dim maniglia2(4) As devDept.Geometry.Point3D
                                    maniglia2(4) = New devDept.Geometry.Point3D(paarxs + (dy - 0.16) * xi, paarys + (dy - 0.16) * yi, origineY3D + heightp + str.H / 2 - 0.01)
                                    maniglia2(3) = New devDept.Geometry.Point3D(paarxs + (dy - 0.04) * xi, paarys + (dy - 0.04) * yi, origineY3D + heightp + str.H / 2 - 0.01)
                                    maniglia2(2) = New devDept.Geometry.Point3D(paarxs + (dy - 0.04) * xi, paarys + (dy - 0.04) * yi, origineY3D + heightp + str.H / 2 + 0.01)
                                    maniglia2(1) = New devDept.Geometry.Point3D(paarxs + (dy - 0.16) * xi, paarys + (dy - 0.16) * yi, origineY3D + heightp + str.H / 2 + 0.01)
                                    maniglia2(0) = New devDept.Geometry.Point3D(paarxs + (dy - 0.16) * xi, paarys + (dy - 0.16) * yi, origineY3D + heightp + str.H / 2 - 0.01)

                                    Dim mu2 As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, Mesh.natureType.Smooth)
                                    ' Cutter: shifted half of Spessore + 5 cm to one side and
                                    ' extruded the full Spessore + 5 cm to the other, so it spans
                                    ' the wall with 2.5 cm to spare on each face. Example:
                                    ' Spessore 0.3 gives -0.175 to +0.175 across the axis.
                                    mu2.Translate(yi * (struttura.Spessore + 0.05) / 2, -xi * (struttura.Spessore + 0.05) / 2, 0)
                                    kn2 = New devDept.Geometry.Vector3D(-yi * (struttura.Spessore + 0.05), xi * (struttura.Spessore + 0.05), 0)
                                    mu2.ExtrudePlanar(kn2)

                                    If str.Lunghezza > 0 Then
                                        ' For walls raised later by HSotto (e set), cutters are
                                        ' lowered by the same amount now so they line up after the
                                        ' raise.
                                        If e Then mu2.Translate(0, 0, -struttura.HSotto)
                                        If Not devDept.Eyeshot.Entities.Solid.Difference(Geometria, mu2.ConvertToSolid()) Is Nothing Then
                                            TRED_inserisciInDizionario(struttura.GUID, mu2.ConvertToSolid)
                                            ' The cutter just recorded is taken from the end of
                                            ' the wall's apertureGBXML list and tagged with the
                                            ' opening.
                                            apertureGBXML(struttura.GUID)(apertureGBXML(struttura.GUID).Count - 1).EntityData = str
                                            Geometria = devDept.Eyeshot.Entities.Solid.Difference(Geometria, mu2.ConvertToSolid())(0)
                                        End If
                                    End If
                                    Dim spessfinte As Single = 0.05
                                    ' Frame ring: the outer rectangle with the inner one as a
                                    ' hole, 5 cm thick along vers_z.
                                    Dim curva As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, puntig2, Mesh.natureType.Smooth)

                                    curva.ExtrudePlanar(spessfinte * vers_z.X, spessfinte * vers_z.Y, 0)

                                    ' Flat panel filling the inner rectangle.
                                    Dim patisera As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(puntig2(0), Mesh.natureType.Smooth)

                                    Dim maniglib As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(maniglia, Mesh.natureType.Smooth)

                                    ' The longer handle is extruded 10 cm and moved back 3 cm; the
                                    ' plate is 2 cm thick and pushed out 7 cm.
                                    maniglib.ExtrudePlanar(0.1 * vers_z.X, 0.1 * vers_z.Y, 0)
                                    maniglib.Translate(-0.03 * vers_z.X, -0.03 * vers_z.Y, 0)

                                    Dim maniglicb As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(maniglia2, Mesh.natureType.Smooth)

                                    maniglicb.ExtrudePlanar(0.02 * vers_z.X, 0.02 * vers_z.Y, 0)
                                    maniglicb.Translate(0.07 * vers_z.X, 0.07 * vers_z.Y, 0)

                                    ' With a room, every piece moves to the alignment depth
                                    ' Finestra_Allineamento_UserInput minus the frame thickness,
                                    ' so the frame ends at that depth. Without a room, the pieces
                                    ' move 5 cm back along vers_z.
                                    If struttura.GUIDLocale <> "" Then
                                        curva.Translate(vers_z.X * (str.Finestra_Allineamento_UserInput - spessfinte), vers_z.Y * (str.Finestra_Allineamento_UserInput - spessfinte), 0)
                                        patisera.Translate(vers_z.X * (str.Finestra_Allineamento_UserInput - spessfinte), vers_z.Y * (str.Finestra_Allineamento_UserInput - spessfinte), 0)
                                        maniglib.Translate(vers_z.X * (str.Finestra_Allineamento_UserInput - spessfinte), vers_z.Y * (str.Finestra_Allineamento_UserInput - spessfinte), 0)
                                        maniglicb.Translate(vers_z.X * (str.Finestra_Allineamento_UserInput - spessfinte), vers_z.Y * (str.Finestra_Allineamento_UserInput - spessfinte), 0)
                                    Else
                                        curva.Translate(vers_z.X * (-spessfinte), vers_z.Y * (-spessfinte), 0)
                                        patisera.Translate(vers_z.X * (-spessfinte), vers_z.Y * (-spessfinte), 0)
                                        maniglib.Translate(vers_z.X * (-spessfinte), vers_z.Y * (-spessfinte), 0)
                                        maniglicb.Translate(vers_z.X * (-spessfinte), vers_z.Y * (-spessfinte), 0)
                                    End If

                                    Disegna_GetGrafica(str, c)
                                    curva.Selected = str.Grafica.Selezionata
                                    curva.Selectable = Not str.Grafica.Bloccato
                                    curva.ColorMethod = colorMethodType.byEntity

                                    patisera.Selected = str.Grafica.Selezionata
                                    patisera.Selectable = Not str.Grafica.Bloccato
                                    patisera.ColorMethod = colorMethodType.byEntity

                                    maniglib.Selected = str.Grafica.Selezionata
                                    maniglib.Selectable = Not str.Grafica.Bloccato
                                    maniglib.ColorMethod = colorMethodType.byEntity

                                    maniglicb.Selected = str.Grafica.Selezionata
                                    maniglicb.Selectable = Not str.Grafica.Bloccato
                                    maniglicb.ColorMethod = colorMethodType.byEntity

                                    If Not entità3dDizionario.ContainsKey(strutturesegmenti.Item(v).GUID) Then
                                        entità3dDizionario.Add(strutturesegmenti.Item(v).GUID, entità3d.Count)
                                    End If

                                    ' Frame and panel carry the opening as EntityData; the handles
                                    ' do not.
                                    entità3d.Add(curva.ConvertToSolid())
                                    entità3d.Item(entità3d.Count - 1).EntityData = str
                                    entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                    entità3d.Item(entità3d.Count - 1).Color = cLegnoFineste

                                    entità3d.Add(patisera.ConvertToSolid())
                                    entità3d.Item(entità3d.Count - 1).EntityData = str
                                    entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                    entità3d.Item(entità3d.Count - 1).Color = cLegnoFineste

                                    entità3d.Add(maniglib.ConvertToSolid())
                                    entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                    entità3d.Item(entità3d.Count - 1).Color = cLegnoFineste

                                    entità3d.Add(maniglicb.ConvertToSolid())
                                    entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                    entità3d.Item(entità3d.Count - 1).Color = cLegnoFineste
                                    ' The plate is added a second time, moved 12 cm back along
                                    ' vers_z, for the other face.
                                    maniglicb.Translate(-0.12 * vers_z.X, -0.12 * vers_z.Y, 0)
                                    entità3d.Add(maniglicb.ConvertToSolid())
                                    entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                    entità3d.Item(entità3d.Count - 1).Color = cLegnoFineste

                                    If mostrano Then
                                        putente = New devDept.Eyeshot.Labels.LeaderAndText((Punti3D(1) + Punti3D(2)) / 2, str.Codice, descright, Color.Black, d)
                                        putente.Alignment = ContentAlignment.BottomCenter
                                        Viewport1.ActiveViewport.Labels.Add(putente)
                                    End If
                                Else

                                    If Not progettoCorrente.IstanzaProprieta.DizionarioStrutture.ContainsKey(keyS) Then
                                        Continue For
                                    End If

                                    mysk = progettoCorrente.IstanzaProprieta.DizionarioStrutture(keyS)

                                    ' A window whose four frame thicknesses are all zero is
                                    ' skipped entirely, with no cut.
                                    If mysk.PrimoGeo.SpessInf = 0 AndAlso mysk.PrimoGeo.SpessLatDestro = 0 AndAlso mysk.PrimoGeo.SpessLatSinistro = 0 AndAlso mysk.PrimoGeo.SpessSup = 0 Then
                                        Continue For
                                    End If

                                    ' flippa turns the cutter, frame and glass 180° about a
                                    ' vertical through each one's own box centre.
                                    Dim flippa As Boolean = str.flippa

                                    ReDim Preserve Punti3D(mysk.poligonoesterno.punti.Length)
                                    heightp += str.H
                                    For nu As Integer = 0 To mysk.poligonoesterno.punti.Length - 1
                                        ' Library outline in wall coordinates: X runs along the
                                        ' wall from the opening start, and Y is measured down from
                                        ' the window top, heightp, which now equals sill + H.
                                        ' Example: sill 0.9 and H 1.4 give a top at 2.3, so a
                                        ' point with Y 1.4 lands at 0.9.
                                        dx = (str.DistanzadaP1 - str.Lunghezza / 2 + mysk.poligonoesterno.punti(nu).X) * xi
                                        dy = (str.DistanzadaP1 - str.Lunghezza / 2 + mysk.poligonoesterno.punti(nu).X) * yi

                                        Punti3D(nu) = New devDept.Geometry.Point3D(paarxs + dx, paarys + dy, origineY3D + heightp - mysk.poligonoesterno.punti(nu).Y)
                                    Next
                                    Punti3D(mysk.poligonoesterno.punti.Length) = Punti3D(0).Clone

                                    Dim curva As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, Mesh.natureType.Smooth)

                                    ' Same through-cutter as for doors, Spessore + 5 cm across the
                                    ' wall, lowered by HSotto when e is set.
                                    curva.Translate(yi * (struttura.Spessore + 0.05) / 2, -xi * (struttura.Spessore + 0.05) / 2, 0)
                                    kn2 = New devDept.Geometry.Vector3D(-yi * (struttura.Spessore + 0.05), xi * (struttura.Spessore + 0.05), 0)

                                    curva.ExtrudePlanar(kn2)

                                    If e Then curva.Translate(0, 0, -struttura.HSotto)

                                    GeometriaS = Nothing
                                    Dim gll As devDept.Eyeshot.Entities.Solid = curva.ConvertToSolid()
                                    ' A flipped cutter turns 180° about its own box centre before
                                    ' the cut.
                                    If flippa Then gll.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D((gll.BoxMax.X + gll.BoxMin.X) / 2, (gll.BoxMax.Y + gll.BoxMin.Y) / 2, (gll.BoxMax.Z + gll.BoxMin.Z) / 2))
                                    GeometriaS = devDept.Eyeshot.Entities.Solid.Difference(Geometria, gll)

                                    If Not GeometriaS Is Nothing Then

                                        TRED_inserisciInDizionario(struttura.GUID, gll)
                                        apertureGBXML(struttura.GUID)(apertureGBXML(struttura.GUID).Count - 1).EntityData = str
                                        ' Difference can also return an empty array; the wall is
                                        ' then kept and the window code is written to the console.
                                        If Not IsNothing(GeometriaS) AndAlso GeometriaS.Length > 0 Then
                                            Geometria = GeometriaS(0)
                                        Else
                                            Console.WriteLine("IG errore finestra: " & str.Codice)
                                        End If

                                    End If

                                    ' With no panes, or a glazed area Ag below 0.001, the rest of
                                    ' the window (frame, boxes, glass, bridges, shading) is
                                    ' skipped; only the cut remains.
                                    If mysk.poligoniinterni Is Nothing OrElse mysk.Ag < 0.001 Then
                                        Continue For
                                    End If

                                    ' One ring per pane, mapped like the outline; an empty or
                                    ' missing pane gets a one-slot array.
                                    Dim poffinterni(mysk.poligoniinterni.Count - 1)() As devDept.Geometry.Point3D
                                    For tre As Integer = 0 To mysk.poligoniinterni.Count - 1
                                        If mysk.poligoniinterni.Item(tre) Is Nothing OrElse mysk.poligoniinterni.Item(tre).punti.Length = 0 Then
                                            ReDim Preserve poffinterni(tre)(0)
                                        Else
                                            ReDim Preserve poffinterni(tre)(mysk.poligoniinterni.Item(tre).punti.Length)
                                            For tre2 As Integer = 0 To mysk.poligoniinterni.Item(tre).punti.Length - 1
                                                'punto rispetto al centro
                                                dx = (str.DistanzadaP1 - str.Lunghezza / 2 + mysk.poligoniinterni.Item(tre).punti(tre2).X) * xi
                                                dy = (str.DistanzadaP1 - str.Lunghezza / 2 + mysk.poligoniinterni.Item(tre).punti(tre2).X) * yi
                                                poffinterni(tre)(tre2) = New devDept.Geometry.Point3D(paarxs + dx, paarys + dy, origineY3D + heightp - mysk.poligoniinterni.Item(tre).punti(tre2).Y)
                                            Next
                                            poffinterni(tre)(mysk.poligoniinterni.Item(tre).punti.Length) = poffinterni(tre)(0).Clone
                                        End If
                                    Next

                                    ' Frame: the outline with the panes as holes, 7 cm thick.
                                    Dim curva2 As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, poffinterni, Mesh.natureType.Smooth)
                                    Dim spessTelaio As Single = 0.07
                                    Dim alt_t As Single = 0.035
                                    ' With a room, the frame spans from the alignment depth minus
                                    ' 7 cm to the alignment depth along vers_z. Without one, it is
                                    ' centred on the outline plane, from -3.5 to +3.5 cm.
                                    If struttura.GUIDLocale <> "" Then
                                        curva2.Translate(vers_z.X * (str.Finestra_Allineamento_UserInput - spessTelaio), vers_z.Y * (str.Finestra_Allineamento_UserInput - spessTelaio), 0)
                                        curva2.ExtrudePlanar(vers_z.X * spessTelaio, vers_z.Y * spessTelaio, 0)
                                    Else
                                        curva2.ExtrudePlanar(vers_z.X * spessTelaio, vers_z.Y * spessTelaio, 0)
                                        curva2.Translate(-vers_z.X * (alt_t), -vers_z.Y * (alt_t), 0)
                                    End If
                                    Dim gl As devDept.Eyeshot.Entities.Solid = curva2.ConvertToSolid()

                                    If Not gl Is Nothing Then
                                        gl.EntityData = str
                                        ' A flipped frame turns about its own centre.
                                        If flippa Then gl.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D((gl.BoxMax.X + gl.BoxMin.X) / 2, (gl.BoxMax.Y + gl.BoxMin.Y) / 2, (gl.BoxMax.Z + gl.BoxMin.Z) / 2))
                                        entità3d.Add(gl)
                                        If mysk.TelaioLegno Then
                                            entità3d.Item(entità3d.Count - 1).Color = c3Dstanza
                                        Else
                                            entità3d.Item(entità3d.Count - 1).Color = c3Dgrad
                                        End If
                                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity

                                    End If

                                    curva2.Dispose()

                                    ' heightp, the window top, is saved because the box placement
                                    ' overwrites it.
                                    Dim heightpFinestra As Single = heightp
                                    ' cassonetto
                                    If mysk.haCassonettoAssociato Then

                                        ' Roller boxes: each is Cassonetto_L wide, centred on
                                        ' DistanzadaP1, and placed above the window top or below
                                        ' the sill. It is cut through the wall and drawn as a slab
                                        ' of its library thickness.
                                        For kk As Integer = 0 To mysk.Cassonetto_L.Count - 1
                                            dz = (str.DistanzadaP1 - mysk.Cassonetto_L.Item(kk) / 2)
                                            dy = (dz + mysk.Cassonetto_L.Item(kk))
                                            If mysk.Cassonetto_Sopra.Item(kk) = True Then
                                                ' heightp is overwritten here and restored to the
                                                ' window top after this loop, since the shutter
                                                ' outline below reads it.
                                                heightp = str.HDaTerra + str.H
                                            Else
                                                ' A box below the window ends at the sill. Example:
                                                ' sill 0.9 and box height 0.25 place it from 0.65 to
                                                ' 0.9.
                                                heightp = str.HDaTerra - mysk.Cassonetto_H.Item(kk)
                                            End If
                                            If Not struttura.DimensioniAuto Then
                                                heightp = heightp + struttura.HSotto
                                            End If
                                            ' Zero-height boxes are skipped after heightp has
                                            ' already been overwritten; the restore after the loop
                                            ' covers this.
                                            If mysk.Cassonetto_H.Item(kk) = 0 Then Continue For
                                            ReDim Preserve puntiCass(4)

                                            puntiCass(4) = New devDept.Geometry.Point3D(paarxs + dz * xi, paarys + dz * yi, origineY3D + heightp)
                                            puntiCass(3) = New devDept.Geometry.Point3D(paarxs + dy * xi, paarys + dy * yi, origineY3D + heightp)
                                            puntiCass(2) = New devDept.Geometry.Point3D(paarxs + dy * xi, paarys + dy * yi, origineY3D + heightp + mysk.Cassonetto_H.Item(kk))
                                            puntiCass(1) = New devDept.Geometry.Point3D(paarxs + dz * xi, paarys + dz * yi, origineY3D + heightp + mysk.Cassonetto_H.Item(kk))
                                            puntiCass(0) = New devDept.Geometry.Point3D(paarxs + dz * xi, paarys + dz * yi, origineY3D + heightp)

                                            Dim cass1 As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(puntiCass, Mesh.natureType.Smooth)

                                            ' The box cutter spans the wall along vers_z, Spessore
                                            ' + 5 cm, like the opening cutter.
                                            cass1.Translate(vers_z.X * (struttura.Spessore + 0.05) / 2, vers_z.Y * (struttura.Spessore + 0.05) / 2, 0)
                                            kn2 = New devDept.Geometry.Vector3D(vers_z.X * -(struttura.Spessore + 0.05), vers_z.Y * -(struttura.Spessore + 0.05), 0)

                                            cass1.ExtrudePlanar(kn2)

                                            ' An empty or failed difference keeps the wall as it
                                            ' is.
                                            If Not devDept.Eyeshot.Entities.Solid.Difference(Geometria, cass1.ConvertToSolid()) Is Nothing Then
                                                If devDept.Eyeshot.Entities.Solid.Difference(Geometria, cass1.ConvertToSolid()).Length > 0 Then
                                                    Geometria = devDept.Eyeshot.Entities.Solid.Difference(Geometria, cass1.ConvertToSolid())(0)
                                                End If
                                            End If

                                            ' The box's library key is its structure type and ID,
                                            ' joined as type|ID.
                                            keyS = mysk.Cassonetto_TipoStru.Item(kk).ToString & "|" & mysk.Cassonetto_ID.Item(kk).ToString
                                            If Not progettoCorrente.IstanzaProprieta.DizionarioStrutture.ContainsKey(keyS) Then Continue For
                                            mysk2 = progettoCorrente.IstanzaProprieta.DizionarioStrutture(keyS)

                                            geoCass = Mesh.CreatePlanar(puntiCass, Mesh.natureType.Smooth)
                                            ' Box slab mysk2.spessore / 1000 thick, placed so it
                                            ' ends at Spessore / 2 along vers_z. Example: spessore
                                            ' 50 and Spessore 0.3 give a slab from 0.1 to 0.15.
                                            geoCass.Translate(vers_z.X * (struttura.Spessore / 2 - (mysk2.spessore / 1000)), vers_z.Y * (struttura.Spessore / 2 - (mysk2.spessore / 1000)), 0)
                                            kn2 = New devDept.Geometry.Vector3D(vers_z.X * mysk2.spessore / 1000, vers_z.Y * mysk2.spessore / 1000, 0)

                                            geoCass.ExtrudePlanar(kn2)

                                            transcass = geoCass.ConvertToSolid()

                                            transcass.Selected = str.Grafica.Selezionata
                                            transcass.Selectable = Not str.Grafica.Bloccato
                                            transcass.ColorMethod = colorMethodType.byEntity

                                            Disegna_GetGrafica(str, c)
                                            transcass.Color = c
                                            entità3d.Add(transcass)
                                            entità3d.Item(entità3d.Count - 1).EntityData = str
                                            entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                            entità3d.Item(entità3d.Count - 1).Color = c

                                        Next

                                    End If

                                    ' Restores the window top for the glass, bridges and shading.
                                    heightp = heightpFinestra
                                    geoF = Mesh.CreatePlanar(Punti3D, Mesh.natureType.Smooth)
                                    ' Glass in the middle of the frame: the alignment depth minus
                                    ' 3.5 cm with a room, -3.5 cm otherwise.
                                    If Not struttura.GUIDLocale = "" Then
                                        geoF.Translate(vers_z.X * (str.Finestra_Allineamento_UserInput - alt_t), vers_z.Y * (str.Finestra_Allineamento_UserInput - alt_t), 0)
                                    Else
                                        geoF.Translate(vers_z.X * (-alt_t), vers_z.Y * (-alt_t), 0)
                                    End If

                                    Disegna_GetGrafica(str, c)

                                    geoF.Selected = str.Grafica.Selezionata
                                    geoF.Selectable = Not str.Grafica.Bloccato
                                    geoF.ColorMethod = colorMethodType.byEntity

                                    If Not entità3dDizionario.ContainsKey(strutturesegmenti.Item(v).GUID) Then
                                        entità3dDizionario.Add(strutturesegmenti.Item(v).GUID, entità3d.Count)
                                    End If

                                    Dim FF As devDept.Eyeshot.Entities.Solid = geoF.ConvertToSolid()
                                    ' The glass turns with the frame when flipped.
                                    If flippa Then FF.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D((FF.BoxMax.X + FF.BoxMin.X) / 2, (FF.BoxMax.Y + FF.BoxMin.Y) / 2, (FF.BoxMax.Z + FF.BoxMin.Z) / 2))
                                    entità3d.Add(FF)
                                    entità3d.Item(entità3d.Count - 1).EntityData = str
                                    entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                    entità3d.Item(entità3d.Count - 1).Color = cpontiOR

                                    If mostrano Then
                                        putente = New devDept.Eyeshot.Labels.LeaderAndText((Punti3D(1) + Punti3D(2)) / 2, str.Codice, descright, Color.Black, d)
                                        putente.Alignment = ContentAlignment.BottomCenter
                                        Viewport1.ActiveViewport.Labels.Add(putente)
                                    End If

                                    ' Window bridges follow the wizard mode. Mode 0 draws every
                                    ' edge with wrap-around, mode 1 only edges whose two ends are
                                    ' at the lowest Z, and mode 2 edges with the same X or Y in
                                    ' plan whose ends differ in height. Bars have radius 0.03 and
                                    ' move to the alignment depth when a room is set; when
                                    ' flipped, they turn about the frame centre and shift by the
                                    ' frame thickness.
                                    If pEdificio.Layers.LayerVisibile("PontiTermici_Verticali") AndAlso mysk.haPonteAssociato AndAlso Archivi.ClGlobal.prog IsNot Nothing AndAlso Archivi.ClGlobal.prog.Wizard IsNot Nothing Then
                                        Select Case Archivi.ClGlobal.prog.Wizard.IG_Ponti_Serramenti_modo
                                            Case 0 ' trilaterale
                                                Dim barponte As Bar
                                                Dim p1, p2 As devDept.Geometry.Point3D
                                                For mi2 As Integer = 0 To Punti3D.Length - 1
                                                    p1 = Punti3D(mi2)
                                                    If mi2 = Punti3D.Length - 1 Then p2 = Punti3D(0) Else p2 = Punti3D(mi2 + 1)
                                                    barponte = New Bar(p1.X, p1.Y, p1.Z, p2.X, p2.Y, p2.Z, 0.03, 4)
                                                    If struttura.GUIDLocale <> "" Then barponte.Translate(vers_z.X * str.Finestra_Allineamento_UserInput, vers_z.Y * str.Finestra_Allineamento_UserInput, 0)
                                                    barponte.ColorMethod = colorMethodType.byEntity
                                                    If flippa Then
                                                        barponte.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D((gl.BoxMax.X + gl.BoxMin.X) / 2, (gl.BoxMax.Y + gl.BoxMin.Y) / 2, (gl.BoxMax.Z + gl.BoxMin.Z) / 2))
                                                        barponte.Translate(vers_z.X * spessTelaio, vers_z.Y * spessTelaio, 0)
                                                    End If
                                                    entità3d.Add(barponte)
                                                    entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity

                                                    If pEdificio.My_Settings_ColoriStrutture = 12 Then
                                                        entità3d.Item(entità3d.Count - 1).Color = Color.Green
                                                    Else
                                                        entità3d.Item(entità3d.Count - 1).Color = cpontiVS
                                                    End If
                                                Next
                                            Case 1 'In alto
                                                Dim minZ As Double = Double.MaxValue
                                                For mi2 As Integer = 0 To Punti3D.Length - 1
                                                    If Punti3D(mi2).Z < minZ Then
                                                        minZ = Punti3D(mi2).Z
                                                    End If
                                                Next
                                                For mi2 As Integer = 0 To Punti3D.Length - 2
                                                    If Punti3D(mi2).Z = minZ AndAlso Punti3D(mi2 + 1).Z = minZ Then
                                                        Dim barponte As New Bar(Punti3D(mi2).X, Punti3D(mi2).Y, Punti3D(mi2).Z, Punti3D(mi2 + 1).X, Punti3D(mi2 + 1).Y, Punti3D(mi2 + 1).Z, 0.03, 4)
                                                        If struttura.GUIDLocale <> "" Then barponte.Translate(vers_z.X * str.Finestra_Allineamento_UserInput, vers_z.Y * str.Finestra_Allineamento_UserInput, 0)
                                                        barponte.ColorMethod = colorMethodType.byEntity
                                                        If flippa Then
                                                            barponte.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D((gl.BoxMax.X + gl.BoxMin.X) / 2, (gl.BoxMax.Y + gl.BoxMin.Y) / 2, (gl.BoxMax.Z + gl.BoxMin.Z) / 2))
                                                            barponte.Translate(vers_z.X * spessTelaio, vers_z.Y * spessTelaio, 0)
                                                        End If
                                                        entità3d.Add(barponte)
                                                        entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity

                                                        If pEdificio.My_Settings_ColoriStrutture = 12 Then
                                                            entità3d.Item(entità3d.Count - 1).Color = Color.Green
                                                        Else
                                                            entità3d.Item(entità3d.Count - 1).Color = cpontiVS
                                                        End If

                                                    End If
                                                Next
                                            Case 2
                                                For mi2 As Integer = 0 To Punti3D.Length - 2
                                                    If Punti3D(mi2).X = Punti3D(mi2 + 1).X OrElse Punti3D(mi2).Y = Punti3D(mi2 + 1).Y Then
                                                        If Not (Punti3D(mi2).Z = Punti3D(mi2 + 1).Z) Then
                                                            Dim barponte As New Bar(Punti3D(mi2).X, Punti3D(mi2).Y, Punti3D(mi2).Z, Punti3D(mi2 + 1).X, Punti3D(mi2 + 1).Y, Punti3D(mi2 + 1).Z, 0.03, 4)
                                                            If struttura.GUIDLocale <> "" Then barponte.Translate(vers_z.X * str.Finestra_Allineamento_UserInput, vers_z.Y * str.Finestra_Allineamento_UserInput, 0)
                                                            barponte.ColorMethod = colorMethodType.byEntity
                                                            If flippa Then
                                                                barponte.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D((gl.BoxMax.X + gl.BoxMin.X) / 2, (gl.BoxMax.Y + gl.BoxMin.Y) / 2, (gl.BoxMax.Z + gl.BoxMin.Z) / 2))
                                                                barponte.Translate(vers_z.X * spessTelaio, vers_z.Y * spessTelaio, 0)
                                                            End If
                                                            entità3d.Add(barponte)
                                                            entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity

                                                            If pEdificio.My_Settings_ColoriStrutture = 12 Then
                                                                entità3d.Item(entità3d.Count - 1).Color = Color.Green
                                                            Else
                                                                entità3d.Item(entità3d.Count - 1).Color = cpontiVS
                                                            End If
                                                        End If
                                                    End If
                                                Next
                                            Case Else

                                        End Select

                                    End If

                                    ' Shading from the library entry, drawn only while the
                                    ' Oscuranti layer is visible: type 3 sets zebra, 4 sets
                                    ' tendinaF and 5 sets ombraType; other types draw nothing.
                                    Dim zebra As Boolean = False
                                    Dim ombraType As Boolean = False
                                    Dim tendinaF As Boolean = False
                                    If pEdificio.Layers.LayerVisibile("Oscuranti") Then
                                        Select Case mysk.cmbTipoSchermaturaSolare
                                            Case 3
                                                zebra = True
                                            Case 4
                                                tendinaF = True
                                            Case 5
                                                ombraType = True
                                        End Select
                                    End If
                                    If zebra Then
                                        ' Two halves are drawn when the window has vertical
                                        ' divisions.
                                        Dim lamelled As Boolean = mysk.PrimoGeo.NDivVert > 0
                                        Dim divspess As Single = 0.07 ' 7 cm
                                        Dim divalt As Single = 0.01 ' 10 mm
                                        Dim motoralt As Single = 0.02 ' 20mm
                                        Dim motorlar As Single = 0.02 ' 20mm
                                        Dim blockLar As Single = 0.07
                                        Dim listaprofT3 As New List(Of Single)
                                        Dim listaprofDX3 As New List(Of Single)
                                        ' A synthetic frame definition copies the window's shape
                                        ' and sizes but uses 7 cm borders, one 14 cm divider for
                                        ' two halves, and no lights above or below. PrimoGeo sizes
                                        ' are in hundredths of the drawing unit (Larghezza is
                                        ' divided by 100 below), hence divspess × 100.
                                        Dim mysk97 As New Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
                                        mysk97.PrimoGeo.Tipo = mysk.PrimoGeo.Tipo
                                        mysk97.PrimoGeo.Altezza = mysk.PrimoGeo.Altezza
                                        mysk97.PrimoGeo.Altezza2 = mysk.PrimoGeo.Altezza2
                                        mysk97.PrimoGeo.Larghezza = mysk.PrimoGeo.Larghezza
                                        mysk97.PrimoGeo.Larghezza2 = mysk.PrimoGeo.Larghezza2
                                        mysk97.PrimoGeo.SpessLatDestro = divspess * 100
                                        mysk97.PrimoGeo.SpessLatSinistro = divspess * 100
                                        mysk97.PrimoGeo.SpessSup = divspess * 100
                                        mysk97.PrimoGeo.SpessInf = divspess * 100
                                        mysk97.PrimoGeo.SpessDivVert = divspess * 2 * 100
                                        mysk97.PrimoGeo.numLati = mysk.PrimoGeo.numLati
                                        mysk97.PrimoGeo.NDivVert = IIf(lamelled, 1, 0)
                                        mysk97.PrimoGeo.NDivOrizz = 0
                                        mysk97.PrimoGeo.SopraLuce = False
                                        mysk97.PrimoGeo.Sottoluce = False
                                        ' Geometria_GetPoligoni fills the synthetic outline and
                                        ' inner polygons; only the inner ones are used, mapped
                                        ' onto the wall like the window's panes.
                                        Archivi.Elementi.Finestra.Geometria_GetPoligoni(mysk97.PrimoGeo, False, 0, 0, 1, mysk97.poligonoesterno, mysk97.poligoniinterni, listaprofT3, listaprofDX3)
                                        Dim poffinterniZ(mysk97.poligoniinterni.Count - 1)() As devDept.Geometry.Point3D
                                        For tre As Integer = 0 To mysk97.poligoniinterni.Count - 1
                                            If mysk97.poligoniinterni.Item(tre) Is Nothing OrElse mysk97.poligoniinterni.Item(tre).punti.Length = 0 Then
                                                ReDim Preserve poffinterniZ(tre)(0)
                                            Else
                                                ReDim Preserve poffinterniZ(tre)(mysk97.poligoniinterni.Item(tre).punti.Length)
                                                For tre2 As Integer = 0 To mysk97.poligoniinterni.Item(tre).punti.Length - 1
                                                    'punto rispetto al centro
                                                    dx = (str.DistanzadaP1 - str.Lunghezza / 2 + mysk97.poligoniinterni.Item(tre).punti(tre2).X) * xi
                                                    dy = (str.DistanzadaP1 - str.Lunghezza / 2 + mysk97.poligoniinterni.Item(tre).punti(tre2).X) * yi
                                                    poffinterniZ(tre)(tre2) = New devDept.Geometry.Point3D(paarxs + dx, paarys + dy, origineY3D + heightp - mysk97.poligoniinterni.Item(tre).punti(tre2).Y)
                                                Next
                                                poffinterniZ(tre)(mysk97.poligoniinterni.Item(tre).punti.Length) = poffinterniZ(tre)(0).Clone
                                            End If
                                        Next
                                        Dim divo As devDept.Eyeshot.Entities.Mesh
                                        ' Leaf: the window outline minus the synthetic panes, 7 cm
                                        ' deep along vers_z. cerniera is the full outline, 2 cm
                                        ' deep.
                                        divo = Mesh.CreatePlanar(Punti3D, poffinterniZ, Mesh.natureType.Smooth)
                                        divo.ExtrudePlanar(vers_z.X * divspess, vers_z.Y * divspess, 0)

                                        Dim divlam As devDept.Eyeshot.Entities.Solid = divo.ConvertToSolid
                                        Dim cerniera As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(Punti3D, Mesh.natureType.Smooth)
                                        cerniera.ExtrudePlanar(vers_z.X * motorlar, vers_z.Y * motorlar, 0)
                                        Dim cern As devDept.Eyeshot.Entities.Solid = cerniera.ConvertToSolid
                                        If lamelled Then
                                            Dim dlx As Double
                                            Dim dly As Double
                                            Dim dlz As Double
                                            Dim dhz As Double
                                            dlx = (divlam.BoxMax.X + divlam.BoxMin.X) / 2
                                            dly = (divlam.BoxMax.Y + divlam.BoxMin.Y) / 2
                                            dlz = (divlam.BoxMax.Z + divlam.BoxMin.Z) / 2
                                            dhz = divlam.BoxMax.Z
                                            Dim hfinest As Double = divlam.BoxMax.Z - divlam.BoxMin.Z
                                            ' Vertical plane through the leaf's box centre, with
                                            ' its normal along the wall, splitting both leaf and
                                            ' plate into two halves.
                                            Dim planemotor As New devDept.Geometry.Plane(New devDept.Geometry.Point3D(dlx, dly, dlz), New devDept.Geometry.Vector3D(xi, yi, 0))
                                            divo.SplitBy(planemotor, zebre)
                                            cerniera.SplitBy(planemotor, zebrec)

                                            If Not (IsNothing(zebre) OrElse zebre.Count() < 2) Then
                                                ' Half the window width; for example, Larghezza 120
                                                ' gives 0.6.
                                                Dim dfinestra_x As Double = mysk.PrimoGeo.Larghezza / 2 / 100
                                                divlam = zebre(0).ConvertToSolid
                                                Dim divlam2 As devDept.Eyeshot.Entities.Solid = zebre(1).ConvertToSolid

                                                ' Each half turns 180° about a vertical half of
                                                ' dfinestra_x off the centre, then moves to Spessore
                                                ' / 2 along vers_z and sideways: -dfinestra_x for
                                                ' the first half and +dfinestra_x for the second, or
                                                ' ±2·dfinestra_x reversed when flipped. A flipped
                                                ' half also turns about its own centre.
                                                divlam.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(dlx - xi * dfinestra_x / 2, dly - yi * dfinestra_x / 2, dlz))
                                                divlam.Translate(vers_z.X * (struttura.Spessore / 2) + xi * IIf(flippa, dfinestra_x * 2, -dfinestra_x), vers_z.Y * (struttura.Spessore / 2) + yi * IIf(flippa, dfinestra_x * 2, -dfinestra_x), 0)
                                                If flippa Then divlam.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D((divlam.BoxMax.X + divlam.BoxMin.X) / 2, (divlam.BoxMax.Y + divlam.BoxMin.Y) / 2, (divlam.BoxMax.Z + divlam.BoxMin.Z) / 2))
                                                divlam.Color = Color.FromArgb(182, 158, 130)
                                                divlam.ColorMethod = colorMethodType.byEntity
                                                entità3d.Add(divlam)

                                                divlam2.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(dlx + xi * dfinestra_x / 2, dly + yi * dfinestra_x / 2, dlz))
                                                divlam2.Translate(vers_z.X * (struttura.Spessore / 2) + xi * IIf(flippa, -dfinestra_x * 2, dfinestra_x), vers_z.Y * (struttura.Spessore / 2) + yi * IIf(flippa, -dfinestra_x * 2, dfinestra_x), 0)
                                                If flippa Then divlam2.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D((divlam2.BoxMax.X + divlam2.BoxMin.X) / 2, (divlam2.BoxMax.Y + divlam2.BoxMin.Y) / 2, (divlam2.BoxMax.Z + divlam2.BoxMin.Z) / 2))
                                                divlam2.Color = Color.FromArgb(182, 158, 130)
                                                divlam2.ColorMethod = colorMethodType.byEntity
                                                entità3d.Add(divlam2)

                                                ' Added some blocks on top
                                                Dim prpc As New List(Of devDept.Geometry.Point3D)
                                                Dim stimaz As Double

                                                ' For tipoGeometria 2, 3 or 4, the top of the end
                                                ' pieces is max / 200 - |difference| / 200, which
                                                ' equals the smaller height halved. Example: Altezza
                                                ' 150 and Altezza2 130 give 0.75 - 0.1 = 0.65.
                                                ' Otherwise it is Altezza / 200.
                                                If mysk.tipoGeometria = 2 OrElse mysk.tipoGeometria = 3 OrElse mysk.tipoGeometria = 4 Then
                                                    stimaz = Math.Max(mysk.PrimoGeo.Altezza, mysk.PrimoGeo.Altezza2) / 100 / 2 - Math.Abs(mysk.PrimoGeo.Altezza - mysk.PrimoGeo.Altezza2) / 2 / 100
                                                Else
                                                    stimaz = mysk.PrimoGeo.Altezza / 100 / 2
                                                End If
                                                ' Flat rectangle perpendicular to the wall, divspess
                                                ' deep, from stimaz above the centre to half Altezza
                                                ' below it.
                                                prpc.Add(New devDept.Geometry.Point3D(dlx, dly, dlz + stimaz))
                                                prpc.Add(New devDept.Geometry.Point3D(dlx + divspess * vers_z.X, dly + divspess * vers_z.Y, dlz + stimaz))
                                                prpc.Add(New devDept.Geometry.Point3D(dlx + divspess * vers_z.X, dly + divspess * vers_z.Y, dlz - mysk.PrimoGeo.Altezza / 100 / 2))
                                                prpc.Add(New devDept.Geometry.Point3D(dlx, dly, dlz - mysk.PrimoGeo.Altezza / 100 / 2))
                                                prpc.Add(prpc(0))
                                                Dim blocco As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(prpc, Mesh.natureType.Smooth)

                                                Dim blop1 As devDept.Eyeshot.Entities.Solid = blocco.ConvertToSolid
                                                Dim blop2 As devDept.Eyeshot.Entities.Solid = blocco.ConvertToSolid
                                                ' Two copies at ±2·dfinestra_x along the wall, set
                                                ' back half a leaf depth from Spessore / 2.
                                                blop1.Translate(vers_z.X * (struttura.Spessore / 2 - divspess / 2) + xi * dfinestra_x * 2, vers_z.Y * (struttura.Spessore / 2 - divspess / 2) + yi * dfinestra_x * 2, 0)
                                                blop1.Color = Color.FromArgb(182, 158, 130)
                                                blop1.ColorMethod = colorMethodType.byEntity
                                                entità3d.Add(blop1)
                                                blop2.Translate(vers_z.X * (struttura.Spessore / 2 - divspess / 2) - xi * dfinestra_x * 2, vers_z.Y * (struttura.Spessore / 2 - divspess / 2) - yi * dfinestra_x * 2, 0)
                                                blop2.Color = Color.FromArgb(182, 158, 130)
                                                blop2.ColorMethod = colorMethodType.byEntity
                                                entità3d.Add(blop2)
                                                ' A tipoGeometria other than 0 adds the 2 cm plate
                                                ' halves, offset like the leaves and pushed out or
                                                ' in by motorlar according to flippa. tipoGeometria
                                                ' 0 adds slats instead.
                                                If mysk.tipoGeometria <> 0 Then
                                                    If Not IsNothing(zebrec) AndAlso zebrec.Count() > 1 Then
                                                        cern = zebrec(0).ConvertToSolid
                                                        Dim cern2 As devDept.Eyeshot.Entities.Solid = zebrec(1).ConvertToSolid

                                                        If Not flippa Then cern.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(dlx - xi * dfinestra_x / 2, dly - yi * dfinestra_x / 2, dlz))
                                                        cern.Translate(vers_z.X * (struttura.Spessore / 2 + IIf(flippa, motorlar, -motorlar)) + xi * IIf(flippa, 2 * dfinestra_x, -dfinestra_x), vers_z.Y * (struttura.Spessore / 2 + IIf(flippa, motorlar, -motorlar)) + yi * IIf(flippa, 2 * dfinestra_x, -dfinestra_x), 0)
                                                        cern.Color = Color.FromArgb(182, 158, 130)
                                                        cern.ColorMethod = colorMethodType.byEntity
                                                        entità3d.Add(cern)

                                                        If Not flippa Then cern2.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(dlx + xi * dfinestra_x / 2, dly + yi * dfinestra_x / 2, dlz))
                                                        cern2.Translate(vers_z.X * (struttura.Spessore / 2 + IIf(flippa, motorlar, -motorlar)) + xi * IIf(flippa, -2 * dfinestra_x, dfinestra_x), vers_z.Y * (struttura.Spessore / 2 + IIf(flippa, motorlar, -motorlar)) + yi * IIf(flippa, -2 * dfinestra_x, dfinestra_x), 0)
                                                        cern2.Color = Color.FromArgb(182, 158, 130)
                                                        cern2.ColorMethod = colorMethodType.byEntity
                                                        entità3d.Add(cern2)
                                                    End If
                                                Else
                                                    Dim hLamella As Double = 0.1
                                                    Dim gapLamella As Double = 0.01
                                                    ' Slat count from the leaf height: CInt((hfinest -
                                                    ' 0.1 - 0.14) / 0.11), drawn for nl from 0 up to
                                                    ' that count inclusive. Example: hfinest 1.4 gives
                                                    ' CInt(10.55) = 11, so 12 slats per side.
                                                    Dim nLamelle As Integer = CInt((hfinest - hLamella - 2 * blockLar) / (hLamella + gapLamella))
                                                    Dim lLamella As Double = dfinestra_x - 2 * blockLar
                                                    For nl As Integer = 0 To nLamelle
                                                        Dim puntiLamella As New List(Of devDept.Geometry.Point3D)
                                                        ' Each slat is a rectangle along the wall from
                                                        ' divspess to lLamella + divspess off the centre,
                                                        ' 0.09 tall (the 0.11 pitch minus 0.02) and 1 cm
                                                        ' thick. It is tilted 45° about the wall direction
                                                        ' through its own centre, then turned and moved like
                                                        ' the first half.
                                                        puntiLamella.Add(New devDept.Geometry.Point3D(dlx + divspess * xi, dly + divspess * yi, dhz - blockLar - nl * (hLamella + gapLamella)))
                                                        puntiLamella.Add(New devDept.Geometry.Point3D(dlx + (lLamella + divspess) * xi, dly + (lLamella + divspess) * yi, dhz - blockLar - nl * (hLamella + gapLamella)))
                                                        puntiLamella.Add(New devDept.Geometry.Point3D(dlx + (lLamella + divspess) * xi, dly + (lLamella + divspess) * yi, dhz - blockLar - (nl + 1) * (hLamella + gapLamella) + motoralt))
                                                        puntiLamella.Add(New devDept.Geometry.Point3D(dlx + divspess * xi, dly + divspess * yi, dhz - blockLar - (nl + 1) * (hLamella + gapLamella) + motoralt))
                                                        puntiLamella.Add(puntiLamella(0))
                                                        Dim meshLamella As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(puntiLamella, Mesh.natureType.Smooth)
                                                        meshLamella.ExtrudePlanar(vers_z.X * divalt, vers_z.Y * divalt, 0)
                                                        Dim lamella As devDept.Eyeshot.Entities.Solid = meshLamella.ConvertToSolid()
                                                        lamella.Rotate(Math.PI / 4, New devDept.Geometry.Vector3D(xi, yi, 0), New devDept.Geometry.Point3D((lamella.BoxMax.X + lamella.BoxMin.X) / 2, (lamella.BoxMax.Y + lamella.BoxMin.Y) / 2, (lamella.BoxMax.Z + lamella.BoxMin.Z) / 2))
                                                        lamella.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(dlx - xi * dfinestra_x / 2, dly - yi * dfinestra_x / 2, dlz))
                                                        lamella.Translate(vers_z.X * (struttura.Spessore / 2), vers_z.Y * (struttura.Spessore / 2), 0)
                                                        lamella.Color = Color.FromArgb(182, 158, 130)
                                                        lamella.ColorMethod = colorMethodType.byEntity
                                                        entità3d.Add(lamella)
                                                    Next
                                                    ' Mirrored set on the other side of the centre, for
                                                    ' the second half.
                                                    For nl As Integer = 0 To nLamelle
                                                        Dim puntiLamella As New List(Of devDept.Geometry.Point3D)
                                                        puntiLamella.Add(New devDept.Geometry.Point3D(dlx - divspess * xi, dly - divspess * yi, dhz - blockLar - nl * (hLamella + gapLamella)))
                                                        puntiLamella.Add(New devDept.Geometry.Point3D(dlx - (lLamella + divspess) * xi, dly - (lLamella + divspess) * yi, dhz - blockLar - nl * (hLamella + gapLamella)))
                                                        puntiLamella.Add(New devDept.Geometry.Point3D(dlx - (lLamella + divspess) * xi, dly - (lLamella + divspess) * yi, dhz - blockLar - (nl + 1) * (hLamella + gapLamella) + motoralt))
                                                        puntiLamella.Add(New devDept.Geometry.Point3D(dlx - divspess * xi, dly - divspess * yi, dhz - blockLar - (nl + 1) * (hLamella + gapLamella) + motoralt))
                                                        puntiLamella.Add(puntiLamella(0))
                                                        Dim meshLamella As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(puntiLamella, Mesh.natureType.Smooth)
                                                        meshLamella.ExtrudePlanar(vers_z.X * divalt, vers_z.Y * divalt, 0)
                                                        Dim lamella As devDept.Eyeshot.Entities.Solid = meshLamella.ConvertToSolid()
                                                        lamella.Rotate(Math.PI / 4, New devDept.Geometry.Vector3D(xi, yi, 0), New devDept.Geometry.Point3D((lamella.BoxMax.X + lamella.BoxMin.X) / 2, (lamella.BoxMax.Y + lamella.BoxMin.Y) / 2, (lamella.BoxMax.Z + lamella.BoxMin.Z) / 2))
                                                        lamella.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(dlx + xi * dfinestra_x / 2, dly + yi * dfinestra_x / 2, dlz))
                                                        lamella.Translate(vers_z.X * (struttura.Spessore / 2), vers_z.Y * (struttura.Spessore / 2), 0)
                                                        lamella.Color = Color.FromArgb(182, 158, 130)
                                                        lamella.ColorMethod = colorMethodType.byEntity
                                                        entità3d.Add(lamella)
                                                    Next
                                                End If
                                            End If
                                        Else
                                            Dim dlx As Double
                                            Dim dly As Double
                                            Dim dlz As Double
                                            Dim dhz As Double
                                            dlx = (divlam.BoxMax.X + divlam.BoxMin.X) / 2
                                            dly = (divlam.BoxMax.Y + divlam.BoxMin.Y) / 2
                                            dlz = (divlam.BoxMax.Z + divlam.BoxMin.Z) / 2
                                            dhz = divlam.BoxMax.Z
                                            Dim dfinestra_x As Double
                                            ' Single leaf: dfinestra_x is the full width, so
                                            ' Larghezza 90 gives 0.9. The leaf turns about its
                                            ' centre unless flipped, then moves to the wall face
                                            ' and one width sideways.
                                            dfinestra_x = mysk.PrimoGeo.Larghezza / 100
                                            Dim ssx As Double = Math.Min(divlam.BoxSize.X, divlam.BoxSize.Y)
                                            Dim hfinestr As Double = divlam.BoxMax.Z - divlam.BoxMin.Z
                                            If Not flippa Then divlam.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(dlx, dly, dlz))
                                            divlam.Translate(vers_z.X * (struttura.Spessore / 2) + xi * IIf(flippa, dfinestra_x, -dfinestra_x), vers_z.Y * (struttura.Spessore / 2) + yi * IIf(flippa, dfinestra_x, -dfinestra_x), 0)

                                            divlam.Color = Color.FromArgb(182, 158, 130)
                                            divlam.ColorMethod = colorMethodType.byEntity
                                            entità3d.Add(divlam)
                                            If mysk.tipoGeometria <> 0 Then
                                                If Not flippa Then cern.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(dlx, dly, dlz))
                                                cern.Translate(vers_z.X * (struttura.Spessore / 2 + IIf(flippa, motorlar, -motorlar)) + xi * IIf(flippa, dfinestra_x, -dfinestra_x), vers_z.Y * (struttura.Spessore / 2 + IIf(flippa, motorlar, -motorlar)) + yi * IIf(flippa, dfinestra_x, -dfinestra_x), 0)

                                                cern.Color = Color.FromArgb(182, 158, 130)
                                                cern.ColorMethod = colorMethodType.byEntity
                                                entità3d.Add(cern)
                                            Else
                                                Dim hLamella As Double = 0.1
                                                Dim gapLamella As Double = 0.01
                                                ' Same slat rule applied to the single leaf's
                                                ' height; here slats are centred on the leaf and are
                                                ' lLamella = width - 0.14 long.
                                                Dim nLamelle As Integer = CInt((hfinestr - hLamella - 2 * blockLar) / (hLamella + gapLamella))
                                                Dim lLamella As Double = dfinestra_x - 2 * blockLar
                                                For nl As Integer = 0 To nLamelle
                                                    Dim puntiLamella As New List(Of devDept.Geometry.Point3D)
                                                    puntiLamella.Add(New devDept.Geometry.Point3D(dlx - lLamella / 2 * xi, dly - lLamella / 2 * yi, dhz - blockLar - nl * (hLamella + gapLamella)))
                                                    puntiLamella.Add(New devDept.Geometry.Point3D(dlx + lLamella / 2 * xi, dly + lLamella / 2 * yi, dhz - blockLar - nl * (hLamella + gapLamella)))
                                                    puntiLamella.Add(New devDept.Geometry.Point3D(dlx + lLamella / 2 * xi, dly + lLamella / 2 * yi, dhz - blockLar - (nl + 1) * (hLamella + gapLamella) + motoralt))
                                                    puntiLamella.Add(New devDept.Geometry.Point3D(dlx - lLamella / 2 * xi, dly - lLamella / 2 * yi, dhz - blockLar - (nl + 1) * (hLamella + gapLamella) + motoralt))
                                                    puntiLamella.Add(puntiLamella(0))
                                                    Dim meshLamella As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(puntiLamella, Mesh.natureType.Smooth)
                                                    meshLamella.ExtrudePlanar(vers_z.X * divalt, vers_z.Y * divalt, 0)
                                                    Dim lamella As devDept.Eyeshot.Entities.Solid = meshLamella.ConvertToSolid()
                                                    lamella.Rotate(Math.PI / 4, New devDept.Geometry.Vector3D(xi, yi, 0), New devDept.Geometry.Point3D((lamella.BoxMax.X + lamella.BoxMin.X) / 2, (lamella.BoxMax.Y + lamella.BoxMin.Y) / 2, (lamella.BoxMax.Z + lamella.BoxMin.Z) / 2))
                                                    lamella.Rotate(Math.PI, devDept.Geometry.Vector3D.AxisZ, New devDept.Geometry.Point3D(dlx + xi * IIf(flippa, dfinestra_x, -dfinestra_x) / 2, dly + yi * IIf(flippa, dfinestra_x, -dfinestra_x) / 2, dlz))
                                                    lamella.Translate(vers_z.X * (struttura.Spessore / 2), vers_z.Y * (struttura.Spessore / 2), 0)
                                                    lamella.Color = Color.FromArgb(182, 158, 130)
                                                    lamella.ColorMethod = colorMethodType.byEntity
                                                    entità3d.Add(lamella)
                                                Next
                                            End If
                                        End If
                                    End If
                                    ' Horizontal strips across the window, from its top downward.
                                    If ombraType OrElse tendinaF Then

                                        ' Bounding box of the window outline; cx, cy, cz is its
                                        ' centre.
                                        Dim xm1 As Double = Double.MinValue
                                        Dim ym1 As Double = Double.MinValue
                                        Dim zm1 As Double = Double.MinValue
                                        Dim xm2 As Double = Double.MaxValue
                                        Dim ym2 As Double = Double.MaxValue
                                        Dim zm2 As Double = Double.MaxValue

                                        For mi3Dpiu As Integer = 0 To Punti3D.Count - 1
                                            If Punti3D(mi3Dpiu).X > xm1 Then xm1 = Punti3D(mi3Dpiu).X
                                            If Punti3D(mi3Dpiu).Y > ym1 Then ym1 = Punti3D(mi3Dpiu).Y
                                            If Punti3D(mi3Dpiu).Z > zm1 Then zm1 = Punti3D(mi3Dpiu).Z
                                            If Punti3D(mi3Dpiu).X < xm2 Then xm2 = Punti3D(mi3Dpiu).X
                                            If Punti3D(mi3Dpiu).Y < ym2 Then ym2 = Punti3D(mi3Dpiu).Y
                                            If Punti3D(mi3Dpiu).Z < zm2 Then zm2 = Punti3D(mi3Dpiu).Z
                                        Next

                                        Dim cx As Double = (xm1 + xm2) / 2
                                        Dim cy As Double = (ym1 + ym2) / 2
                                        Dim cz As Double = (zm1 + zm2) / 2

                                        Dim spessorLamina As Single = 0.03
                                        Dim dz_base As Single = 0
                                        Dim dz_tendina_blo As Single = IIf(tendinaF, 0.02, 0.02) ' 20 mm
                                        Dim dymotor As Double = IIf(tendinaF, 0.05, 0.1)
                                        Dim dx2 As Double = 0.05
                                        Dim nblo As Integer = 5
                                        ' Strip length is the plan diagonal of the frame's box,
                                        ' √(X² + Y²).
                                        Dim distx_finestra As Double = Sqrt(gl.BoxSize.X ^ 2 + gl.BoxSize.Y ^ 2) - 2 * dz_base
                                        ' Strip count from the larger window height: height × 0.4
                                        ' for tendinaF or × 0.3 otherwise, divided by the pitch
                                        ' dymotor + dx2 (0.1 or 0.15) and stored in an Integer.
                                        ' Example: tendinaF with Altezza 150 gives 1.5 × 0.4 / 0.1
                                        ' = 6, so strips 0 to 6.
                                        nblo = (Math.Max(mysk.PrimoGeo.Altezza, mysk.PrimoGeo.Altezza2) / 100 * IIf(tendinaF, 0.4, 0.3)) / (dymotor + dx2)

                                        For blol As Integer = 0 To nblo
                                            Dim puntimesh As New List(Of devDept.Geometry.Point3D)
                                            ' Strip number blol runs from zm1 - blol·pitch down to
                                            ' zm1 - (blol + 1)·pitch + 0.02, leaving a 2 cm gap;
                                            ' it is 3 cm thick along vers_z.
                                            puntimesh.Add(New devDept.Geometry.Point3D(cx - distx_finestra / 2 * xi, cy - distx_finestra / 2 * yi, zm1 - dz_base - blol * (dymotor + dx2)))
                                            puntimesh.Add(New devDept.Geometry.Point3D(cx - distx_finestra / 2 * xi + distx_finestra * xi, cy - distx_finestra / 2 * yi + distx_finestra * yi, zm1 - dz_base - blol * (dymotor + dx2)))
                                            puntimesh.Add(New devDept.Geometry.Point3D(cx - distx_finestra / 2 * xi + distx_finestra * xi, cy - distx_finestra / 2 * yi + distx_finestra * yi, zm1 - dz_base - (blol + 1) * (dymotor + dx2) + dz_tendina_blo))
                                            puntimesh.Add(New devDept.Geometry.Point3D(cx - distx_finestra / 2 * xi, cy - distx_finestra / 2 * yi, zm1 - dz_base - (blol + 1) * (dymotor + dx2) + dz_tendina_blo))
                                            puntimesh.Add(puntimesh(0))

                                            Dim mA As devDept.Eyeshot.Entities.Mesh = Mesh.CreatePlanar(puntimesh, Mesh.natureType.Smooth)
                                            mA.ExtrudePlanar(vers_z.X * spessorLamina, vers_z.Y * spessorLamina, 0)

                                            Dim beamA As devDept.Eyeshot.Entities.Solid = mA.ConvertToSolid()

                                            ' Brown for tendinaF, dark grey otherwise.
                                            beamA.Color =
                                                        IIf(tendinaF,
                                                        Color.FromArgb(171, 120, 101),
                                                        Color.FromArgb(80, 80, 80))

                                            beamA.ColorMethod = colorMethodType.byEntity
                                            entità3d.Add(beamA)

                                        Next

                                    End If
                                End If
                            Next

                            ' Walls built as H1 - HSotto are raised by HSotto, so they span HSotto
                            ' to H1; their cutters were already lowered to match.
                            If e Then
                                Geometria.Translate(0, 0, struttura.HSotto)
                            End If
                            If Not Geometria Is Nothing Then

                                If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                    entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                                End If

                                entità3d.Add(Geometria)

                            End If

                            ' On error the registration is undone. Otherwise the wall gets its
                            ' data and a label at the midpoint of the last two profile points.
                            If Err.Number > 0 Then
                                If entità3dDizionario.ContainsKey(struttura.GUID) Then
                                    entità3dDizionario.Remove(struttura.GUID)
                                End If
                                entità3d.Remove(Geometria)
                            Else
                                entità3d.Item(entità3d.Count - 1).EntityData = struttura
                                If mostrano Then
                                    putente = New devDept.Eyeshot.Labels.LeaderAndText((myBar3D.Item(myBar3D.Count - 2) + myBar3D.Item(myBar3D.Count - 1)) / 2, struttura.Codice, descright, Color.Black, d)
                                    putente.Alignment = ContentAlignment.BottomCenter
                                    Viewport1.ActiveViewport.Labels.Add(putente)
                                End If
                            End If
                        End If
                        ' Reset so the next case does not see this wall.
                        Geometria = Nothing
                        ' Undoes the IFC base override first, then the hPav - q_pav lift.
                        If isFloating Then origineY3D = y_e

                        origineY3D = origineY3D - paardh

                    ' Curved wall: its plan polygon extruded to the plant height or to manual
                    ' heights, coloured cpontiOR.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PareteCurva

                        If Not pEdificio.Layers.LayerVisibile("Pareti") Then Continue For

                        paardh = pEdificio.Livelli.Item(NumLiv).hPav - q_pav
                        origineY3D = origineY3D + paardh
                        myBar3D = New List(Of devDept.Geometry.Point3D)
                        ' An empty polygon undoes the lift before skipping.
                        If pEdificio.Livelli.Item(NumLiv).Strutture.Item(ucorr).Grafica.Polig.Count > 0 Then
                            For mmp As Integer = 0 To pEdificio.Livelli.Item(NumLiv).Strutture.Item(ucorr).Grafica.Polig.Count - 1
                                Dim Ht As Drawing.PointF = pEdificio.Livelli.Item(NumLiv).Strutture.Item(ucorr).Grafica.Polig.Item(mmp)
                                myBar3D.Add(New devDept.Geometry.Point3D(Ht.X, Ht.Y, origineY3D))
                            Next
                        Else
                            origineY3D = origineY3D - paardh
                            Continue For
                        End If

                        struttura.GetVertex(ck1, ck2, ck3, ck4)

                        paarxs = (ck1.X + ck4.X) / 2
                        paarys = (ck1.Y + ck4.Y) / 2

                        paarxe = (ck2.X + ck3.X) / 2
                        paarye = (ck2.Y + ck3.Y) / 2

                        lungf = Sqrt((paarxe - paarxs) ^ 2 + (paarye - paarys) ^ 2)

                        e = False
                        enter = False

                        Try

                            dirInput = New devDept.Geometry.Vector3D(paarxe - paarxs, paarye - paarys, 0)

                            kn = New devDept.Geometry.Vector3D(0, 0, 1)
                            kn2 = devDept.Geometry.Vector3D.Cross(kn, dirInput)

                            ' Automatic sizes extrude the level's plant height.
                            If struttura.DimensioniAuto Then
                                Geometria = Tred_GetSolido(myBar3D.ToArray, kn * HImpianto, 0)
                            Else
                                If Not struttura.DimensioniAuto Then
                                    ' Manual sizes extrude max(H1, H2) + HSotto and cut the top
                                    ' and bottom planes as for straight walls; enter makes the
                                    ' bottom cut run.
                                    Geometria = Tred_GetSolido(myBar3D.ToArray, kn * (Math.Max(struttura.H1, struttura.H2) + struttura.HSotto), 0)

                                    Dim angleke As Single = Math.Atan((struttura.H1 - struttura.H2) / lungf)
                                    Dim versdz As Single = Sqrt(Math.Pow(lungf, 2) + Math.Pow(struttura.H2 - struttura.H1, 2))

                                    Dim versk As New devDept.Geometry.Vector3D(versdz * Sin(angleke) * (paarxe - paarxs) / lungf, versdz * Sin(angleke) * (paarye - paarys) / lungf, versdz * Cos(angleke))
                                    Dim gpk As New devDept.Geometry.Plane(New devDept.Geometry.Point3D(ck2.X, ck2.Y, origineY3D + struttura.H2 + struttura.HSotto), versk)
                                    If Geometria.CutBy(gpk) = booleanFailureType.Failure Then
                                        gpk.Translate(0, 0, 0.001)
                                        Geometria.CutBy(gpk)
                                    End If
                                    enter = True
                                Else
                                    If Math.Abs(struttura.HSotto - struttura.HSotto2) > 0.01 Then
                                        Geometria = Tred_GetSolido(myBar3D.ToArray, kn * struttura.H1, 0)
                                    Else
                                        Geometria = Tred_GetSolido(myBar3D.ToArray, kn * (struttura.H1 - struttura.HSotto), 0)
                                        e = True
                                    End If
                                End If
                                If enter OrElse Math.Abs(struttura.HSotto - struttura.HSotto2) > 0.01 Then
                                    Dim angleke As Single = Math.Atan((struttura.HSotto - struttura.HSotto2) / lungf)
                                    Dim versdz As Single = Sqrt(Math.Pow(lungf, 2) + Math.Pow(struttura.HSotto2 - struttura.HSotto, 2))
                                    Dim versk As New devDept.Geometry.Vector3D(versdz * Sin(angleke) * (paarxe - paarxs) / lungf, versdz * Sin(angleke) * (paarye - paarys) / lungf, versdz * Cos(angleke))
                                    versk = versk * (-1)
                                    Dim gpk As New devDept.Geometry.Plane(New devDept.Geometry.Point3D(ck1.X, ck1.Y, origineY3D + struttura.HSotto), versk)
                                    If Geometria.CutBy(gpk) = booleanFailureType.Failure Then
                                        gpk.Translate(0, 0, 0.001)
                                        Geometria.CutBy(gpk)
                                    End If
                                End If
                            End If
                            If e Then Geometria.Translate(0, 0, struttura.HSotto)
                            Geometria.Selected = struttura.Grafica.Selezionata
                            Geometria.Selectable = Not struttura.Grafica.Bloccato
                            Geometria.ColorMethod = colorMethodType.byEntity
                            Geometria.LineWeight = 0.1
                            Geometria.LineWeightMethod = colorMethodType.byEntity
                            Disegna_GetGrafica(struttura, c)
                            ' The colour from Disegna_GetGrafica is replaced by cpontiOR, here and
                            ' again after the add.
                            Geometria.Color = cpontiOR
                        Catch

                        End Try

                        If Not Geometria Is Nothing Then
                            If Not entità3dDizionario.ContainsKey(struttura.GUID) Then
                                entità3dDizionario.Add(struttura.GUID, entità3d.Count)
                            End If

                            entità3d.Add(Geometria)
                        End If

                        If Err.Number > 0 Then
                            If entità3dDizionario.ContainsKey(struttura.GUID) Then
                                entità3dDizionario.Remove(struttura.GUID)
                            End If
                            entità3d.Remove(Geometria)
                        Else
                            entità3d.Item(entità3d.Count - 1).EntityData = struttura
                            entità3d.Item(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            entità3d.Item(entità3d.Count - 1).Color = cpontiOR
                            If mostrano Then
                                ' Label at the midpoint of polygon points 3 and 4, so the polygon
                                ' needs at least five points.
                                putente = New devDept.Eyeshot.Labels.LeaderAndText((myBar3D(3) + myBar3D(4)) / 2, struttura.Codice, descright, Color.Black, d)
                                putente.Alignment = ContentAlignment.BottomCenter
                                Viewport1.ActiveViewport.Labels.Add(putente)
                            End If
                        End If

                        ' Undoes the lift.
                        origineY3D = origineY3D - paardh

                    Case Else

                End Select

            Next

            ' Without free heights, the next level starts hPav + hNetta above this one. Example:
            ' hPav 0.3 and hNetta 2.7 stack levels 3.0 apart.
            If Not pEdificio.QuoteLibere Then
                origineY3D = CType(origineY3D + (pEdificio.Livelli.Item(NumLiv).hPav + pEdificio.Livelli.Item(NumLiv).hNetta), Single)
            End If

            ' Separation adds TREDSepara / 10 to both trackers per level; with QuoteLibere the
            ' origin is recomputed at the next level anyway.
            If Archivi.ClGlobal.edificio.My_Settings_TREDSeparare Then
                origineY3D = origineY3D + (Archivi.ClGlobal.edificio.My_Settings_TREDSepara / 10)
                z_3d = z_3d + (Archivi.ClGlobal.edificio.My_Settings_TREDSepara / 10)
            End If

        Next

        ' In plant mode, the risers that span levels are drawn once, here.
        If OttimizzaPerImpianti Then
            entitamp = p_Disegno.disegna3DMontanti(pImpianto, Viewport1, D2DImpianto)
            entità3d.AddRange(entitamp.ToArray())
        End If

        ' All collected entities enter the freshly cleared viewport at once, so the indices in
        ' entità3dDizionario match their positions; the list is then replaced for the next draw.
        Viewport1.Entities.AddRange(entità3d)
        entità3d.Clear()
        entità3d = Nothing
        entità3d = New List(Of devDept.Eyeshot.Entities.Entity)

        ' The scene box now covers only the building and plant entities; the decorations added
        ' afterwards are sized from it.
        Viewport1.Entities.UpdateBoundingBox()

        p3DRaggio = 0
        p3DRaggio = Viewport1.Entities.BoxSize.X

        p3DRaggio = Math.Max(Viewport1.Entities.BoxSize.Y, p3DRaggio)
        p3DRaggio = Math.Max(Viewport1.Entities.BoxSize.Z, p3DRaggio)

        ' The radius is recomputed from the box as half the plan diagonal combined with the full
        ' height, plus 10%. Example: a box of 20 × 10 × 6 gives √500 ≈ 22.36, then √(22.36² / 4 +
        ' 36) ≈ 12.69, and × 1.1 ≈ 13.96.
        p3DRaggio = (Viewport1.Entities.BoxMin.X - Viewport1.Entities.BoxMax.X) ^ 2
        p3DRaggio = p3DRaggio + (Viewport1.Entities.BoxMin.Y - Viewport1.Entities.BoxMax.Y) ^ 2
        p3DRaggio = Math.Sqrt(p3DRaggio)
        p3DRaggio = Math.Sqrt((p3DRaggio ^ 2) / 4 + Viewport1.Entities.BoxSize.Z ^ 2)
        p3DRaggio = p3DRaggio * 1.1

        ' Plan centre of the scene.
        p3DRaggio_x = (Viewport1.Entities.BoxMin.X + Viewport1.Entities.BoxMax.X) / 2
        p3DRaggio_y = (Viewport1.Entities.BoxMin.Y + Viewport1.Entities.BoxMax.Y) / 2
        Dim Lista3d As New List(Of devDept.Eyeshot.Entities.Entity)

        ' Level markers at the base heights collected in elencoQuote.
        TreD_Disegna_Livelli(Lista3d, d, descright, elencoQuote)

        If Not OttimizzaPerImpianti Then
            ' Ground plate: a rounded rectangle 3.2 R by 2 R, centred on the plan centre, with
            ' corner radius R / 30, at Z 0. It is not selectable and is added under base in
            ' translucent grey.
            Dim base As devDept.Eyeshot.Entities.Region = devDept.Eyeshot.Entities.Region.CreateRoundedRectangle(devDept.Geometry.Plane.XY, p3DRaggio_x - (p3DRaggio * 1.6), p3DRaggio_y - (p3DRaggio), 2 * p3DRaggio * 1.6, (2 * p3DRaggio), p3DRaggio / 30, 0, False)
            base.Selectable = False
            Viewport1.Entities.Add(base, "base", Color.FromArgb(50, Color.FromArgb(240, 240, 240)))
        End If

        ' Cardinal directions and the sun chart are built into Lista3d; their layers' visibility
        ' is set from the settings right after.
        TreD_Disegna_PuntiCardinali(Lista3d)
        TreD_Disegna_SunChart(Lista3d)
        TRED_AggiornaClipping()

        Viewport1.Entities.AddRange(Lista3d)

        Viewport1.Layers("direzionigeografiche").Visible = Archivi.ClGlobal.edificio.My_Settings_TRED_gEO
        Viewport1.Layers("sunchart").Visible = Archivi.ClGlobal.edificio.My_Settings_SunChart

        TRED_Aggiorna()
        If Not ctrVisualizzazione1 Is Nothing Then ctrVisualizzazione1.DisegnaSole()

        ' The ViewCube is turned to the building's orientation about Z.
        Viewport1.ActiveViewport.ViewCubeIcon.InitialRotation = New devDept.Geometry.Quaternion(devDept.Geometry.Vector3D.AxisZ, pEdificio.AngoloOrientamento)

        ' The first camera is saved only while ctrViste1 has none.
        If Not ctrViste1 Is Nothing AndAlso ctrViste1.Camera Is Nothing Then
            Dim cam As Camera = Nothing
            Viewport1.SaveView(cam)
            ctrViste1.Camera = cam
        End If

        ' Lights are refreshed again now that the scene exists.
        Tred_AggiornaLuci()
        Lista3d.Clear()
        Lista3d = Nothing

    End Sub

#End Region


End Class
End Namespace
