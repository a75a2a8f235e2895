' Builds the Eyeshot 3D model of the building in entità3d. After one dispersion calculation it
' walks each level and each structure on it, turns every structure whose layer is visible into
' Eyeshot entities (bars, extruded solids, planar meshes, imported OBJ models), and tags most of
' them with their source Struttura through EntityData. A running Altezza holds the base elevation
' of the level being drawn, and ultimaQuota holds a running top elevation used by SOFFITTO
' openings. Both are advanced at the end of a level, or recomputed from the level's own Quota when
' free elevations are on. MURO, PAVIMENTO, SOFFITTO and COPERTURE structures carve out the
' openings returned by GetFinestre, shaping them from outlines stored in DizionarioStrutture under
' the key "2|" plus the opening's idDb. When OttimizzaPerImpianti is on, plant entities from
' p_Disegno are added for each level, and riser entities are added once after the last level.
Imports TERMOLOG.Archivi.ClGlobal
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi

Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Control
Imports TERMOLOG.Archivi.clProprietaProgetto

Imports System.Math
Imports System.Drawing
Imports System.Drawing.Drawing2D


Namespace TERMOLOG.IG

Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Rebuilds entità3d and entità3dDizionario from scratch on every call, so nothing from an
    ''' earlier call survives. Structures are handled in list order and share the locals declared
    ''' below (SPoligono, poligonoLocale, Altezza, differenzaS). A case that changes one of them,
    ''' such as the MURO case lifting Altezza, must put it back before the next structure is
    ''' processed.
    ''' </summary>
    Public Sub TreD_Disegna_EyeShot2()


        ' Offset passed to every LeaderAndText label built below. It is paired with the 8.25-point
        ' Segoe UI font held in fLocale.
        Dim descrizione As New Vector2D(0, 10)
        Dim fLocale As New System.Drawing.Font("Segoe ui", 8.25!)
        ' Runs once, before the level loop, so every level is drawn after the same calculation
        ' pass. Dispersioni_CalcolaLocaleConCopertura is still called separately for each LOCALE
        ' and SPAZIO_NON_RISCALDATO structure further down.
        Dispersioni_Calcola()

        Dim LivelloCorrenteDB As Integer
        ' ultimaQuota adds hNetta + hSof of every level visited, including levels that
        ' p3dSoloPianoCorrente filters out. The SOFFITTO case places its opening outlines at
        ' ultimaQuota minus the part of the slab thickness that exceeds hSof.
        Dim ultimaQuota As Single
        ' Handed to Livelli_GetHimp on each level. The AGGETTANTEV, MURO and SERRAMENTO_CONTORNO
        ' cases use hPav minus HPavCorrente as a temporary lift of Altezza.
        Dim HPavCorrente As Single
        Dim HNettaCorrente As Single

        ' Four corners of the AGGETTANTEV rectangle, rewritten in full for each such structure.
        Dim poligonoAggetto(3) As Point3D
        ' Shared outline buffer for openings. Each opening resizes it with ReDim Preserve to its
        ' vertex count plus one closing slot, then overwrites every slot it uses.
        Dim poligonoLocale() As Point3D = Nothing
        ' Five-slot closed rectangle, refilled for each Cassonetto_L entry of an opening.
        Dim puntiCassonetto() As Point3D = Nothing
        Dim Lunghezza, Altezza As Single
        ' Working solid shared by most cases; the case that uses it reassigns it for each
        ' structure.
        Dim SPoligono As Solid = Nothing
        Dim X1, Y1, X2, Y2 As Single
        Dim differenzaS As Single
        ' Angle, normal and plane of the sloped cutting planes used when end heights such as H1
        ' and H2 differ.
        Dim PhiPP3D As Single
        Dim NormPP3D As Vector3D
        Dim PianoP3D As Plane


        ' Fresh collections on each call. entità3dDizionario maps a structure GUID to the index in
        ' entità3d where its entity was about to be appended. Those indices only hold while
        ' entità3d is appended to and not reordered or shortened before them.
        entità3d = New List(Of Entity)
        entità3dDizionario = New Dictionary(Of String, Integer)


        ' Riser dictionaries are prepared once, before any level, and the matching riser entities
        ' are appended after the level loop. The per-level plant dictionaries are prepared inside
        ' the loop.
        If OttimizzaPerImpianti Then

            p_Disegno.PreparaDizionariMontanti(pImpianto)
        End If

        ' Base elevation of the level being drawn. Without free elevations it starts at 0 and is
        ' raised at the end of each drawn level. With free elevations it is recomputed at the
        ' start of every level.
        Altezza = 0

        ' Levels are visited in list order. ultimaQuota is advanced before the current-level
        ' filter, so levels skipped by that filter still count in it.
        For LivelloCorrenteDB = 0 To pEdificio.Livelli.Count - 1
            Dim lNum As Integer
            lNum = LivelloCorrenteDB
            '*******************************************************
            '**** disegno il singolo livello  ********
            '*******************************************************
            Dim RArretramento As Double = 0
            ' HNettaCorrente is the net height returned by Livelli_GetHimp for this level.
            ' Structures flagged DimensioniAuto (PONTE_TERMICO, PONTE_TERMICO_VERTICALE,
            ' SERRAMENTO_CONTORNO) and the AGGETTANTEV rectangle use it instead of the level's own
            ' hNetta.
            HNettaCorrente = Livelli_GetHimp(lNum, HPavCorrente, RArretramento)

            ' Example: two levels with hNetta 2.7 and hSof 0.3 give ultimaQuota 3.0 after the
            ' first level and 6.0 after the second. With free elevations, the branch below
            ' replaces this value for the current level.
            ultimaQuota += pEdificio.Livelli(LivelloCorrenteDB).hNetta + pEdificio.Livelli(LivelloCorrenteDB).hSof
            If p3dSoloPianoCorrente Then
                ' Continue For also skips the Altezza and separation updates at the end of the
                ' loop body. When only the current level is shown, Altezza is therefore not raised
                ' by the levels below it, while ultimaQuota is.
                If LivelloCorrenteDB <> Livelli_LivelloCorrente() Then Continue For
            End If


            Dim solidoLocale As Solid = Nothing

            ' Labels are built only when the names setting is on and the drawing is not in plant
            ' mode.
            Dim Nomi As Boolean = pEdificio.My_Settings_TREDNomi And OttimizzaPerImpianti = False
            '*******************************************************
            '** disegno pareti coperture locali e pavimenti
            '** disegno punti
            '*******************************************************
            If pEdificio.QuoteLibere = True Then
                ' Free elevations: the level sits at its own Quota, corrected by the difference
                ' between level 0's hPav and this level's hPav. Example: Quota 6.0, this level's
                ' hPav 0.4 and level 0's hPav 0.3 give Altezza 5.9. ultimaQuota then becomes 5.9 +
                ' hNetta + hSof.
                Altezza = pEdificio.Livelli(LivelloCorrenteDB).Quota - pEdificio.Livelli(LivelloCorrenteDB).hPav + pEdificio.Livelli(0).hPav
                ultimaQuota = Altezza
                ultimaQuota = ultimaQuota + pEdificio.Livelli(LivelloCorrenteDB).hNetta + pEdificio.Livelli(LivelloCorrenteDB).hSof

                If pEdificio.My_Settings_TREDSeparare Then
                    ' Separated view: each level is pushed up by its index times TREDSepara
                    ' divided by 10. Example: TREDSepara 20 lifts level 0 by 0, level 1 by 2 and
                    ' level 2 by 4. Altezza is recomputed here on every level, so the separation
                    ' added at the end of the loop is replaced at the next level.
                    Altezza = Altezza + (LivelloCorrenteDB * TERMOLOG.Archivi.ClGlobal.edificio.My_Settings_TREDSepara) / 10
                    ultimaQuota = ultimaQuota + (LivelloCorrenteDB * TERMOLOG.Archivi.ClGlobal.edificio.My_Settings_TREDSepara) / 10
                End If
            End If


            If OttimizzaPerImpianti Then
                ' Plant mode: the plant dictionaries are rebuilt, and disegna3D returns this
                ' level's plant entities for the level name at the current Altezza. They are
                ' appended before the level's structures.
                p_Disegno.PreparaDizionari(pImpianto)

                '************************************************************************
                '*** metodo bis : rendering per impianti 
                '*************************************************************************
                Dim corrente As List(Of Entity)
                corrente = p_Disegno.disegna3D(pImpianto, pEdificio.Livelli(LivelloCorrenteDB).Nome, Viewport1, Altezza, D2DImpianto)
                entità3d.AddRange(corrente.ToArray)

            End If

            ' Output slot for Disegna_GetGrafica and Disegna_GetGrafica2. Each call writes the
            ' color for the structure passed in, and the code reads it right after the call
            ' because the next call overwrites it.
            Dim Altezza2Grafica As New Drawing.Color

            ' Each structure is dispatched on Tipo. Every case begins with a layer visibility test
            ' whose Exit Select skips only this structure. Tipo values with no case here produce
            ' no entity.
            For sCorr = 0 To pEdificio.Livelli(LivelloCorrenteDB).Strutture.Count - 1
                Dim CurStruttura As TERMOLOG.Archivi.ElementiGrafici.Struttura
                CurStruttura = pEdificio.Livelli(LivelloCorrenteDB).Strutture(sCorr)

                Select Case CurStruttura.Tipo

                    ' PONTE_TERMICO: a bar between the first two graphic points. The layer tested
                    ' depends on PonteSoffitto.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO
                        Dim E1, E2 As Single

                        If CurStruttura.PonteSoffitto Then
                            If pEdificio.Layers.LayerVisibile("PontiTermici_OrizzontaliS") = False Then Exit Select
                        Else
                            If pEdificio.Layers.LayerVisibile("PontiTermici_Orizzontali") = False Then Exit Select
                        End If

                        ' With automatic dimensions both ends sit at the floor (Altezza) or, when
                        ' PonteSoffitto is set, at Altezza + HNettaCorrente. Otherwise H1 and H2
                        ' are heights above Altezza and can tilt the bar. Example: Altezza 3.0, H1
                        ' 0.5 and H2 1.0 give ends at 3.5 and 4.0.
                        If CurStruttura.DimensioniAuto Then
                            If CurStruttura.PonteSoffitto Then
                                E1 = Altezza + HNettaCorrente
                                E2 = E1
                            Else
                                E1 = Altezza
                                E2 = E1
                            End If
                        Else
                            E1 = CurStruttura.H1 + Altezza
                            E2 = CurStruttura.H2 + Altezza
                        End If

                        ' Bar between the two 3D ends with radius 0.03 and 4 sides. Selected
                        ' mirrors the 2D graphic's selection, and a locked graphic (Bloccato)
                        ' makes the bar unselectable.
                        Dim itemBar As New Bar(CurStruttura.Grafica.Punti(0).X, CurStruttura.Grafica.Punti(0).Y, E1, CurStruttura.Grafica.Punti(1).X, CurStruttura.Grafica.Punti(1).Y, E2, 0.03, 4)
                        itemBar.Selected = CurStruttura.Grafica.Selezionata
                        itemBar.Selectable = CurStruttura.Grafica.Bloccato = False
                        itemBar.ColorMethod = colorMethodType.byEntity
                        itemBar.LineWeight = 0.1
                        itemBar.LineWeightMethod = colorMethodType.byEntity

                        Dim colorePresente As Color
                        ' Color comes from Disegna_GetGrafica2 through Altezza2Grafica and is
                        ' applied to the entity after it is appended.
                        Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)
                        colorePresente = Altezza2Grafica
                        entità3d.Add(itemBar)
                        If Err.Number <> 0 Then
                            entità3d.Remove(itemBar)
                        End If
                        ' The entity just appended is the last element of entità3d. EntityData
                        ' ties it back to its Struttura, and its color is set per entity.
                        entità3d(entità3d.Count - 1).EntityData = CurStruttura
                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d(entità3d.Count - 1).Color = colorePresente

                        If Nomi Then
                            ' Label anchored at the plan midpoint of the bar, half the level's net
                            ' height above Altezza, showing the structure code.
                            Dim leaderT As New devDept.Eyeshot.Labels.LeaderAndText(((CurStruttura.Grafica.Punti(0).X + CurStruttura.Grafica.Punti(1).X) / 2), ((CurStruttura.Grafica.Punti(0).Y + CurStruttura.Grafica.Punti(1).Y) / 2), Altezza + pEdificio.Livelli(LivelloCorrenteDB).hNetta / 2, CurStruttura.Codice, fLocale, Drawing.Color.Black, descrizione)
                            leaderT.Alignment = ContentAlignment.BottomCenter
                        End If


                    ' PONTE_TERMICO_VERTICALE: a bar standing on the first graphic point, rising
                    ' from Altezza to zQuota.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO_VERTICALE
                        If pEdificio.Layers.LayerVisibile("PontiTermici_Verticali") = False Then Exit Select

                        Dim zQuota As Single

                        ' The top is the net height (automatic) or H1, both reduced by HSotto.
                        ' Example: Altezza 3.0, HNettaCorrente 2.7 and HSotto 0.2 give zQuota 5.5.
                        If CurStruttura.DimensioniAuto Then
                            zQuota = Altezza + HNettaCorrente - CurStruttura.HSotto
                        Else
                            zQuota = Altezza + CurStruttura.H1 - CurStruttura.HSotto
                        End If

                        Dim itemBar As New Bar(CurStruttura.Grafica.Punti(0).X, CurStruttura.Grafica.Punti(0).Y, Altezza, CurStruttura.Grafica.Punti(0).X, CurStruttura.Grafica.Punti(0).Y, zQuota, 0.03, 4)
                        itemBar.Selected = CurStruttura.Grafica.Selezionata
                        itemBar.Selectable = CurStruttura.Grafica.Bloccato = False
                        itemBar.ColorMethod = colorMethodType.byEntity
                        itemBar.LineWeight = 0.1
                        itemBar.LineWeightMethod = colorMethodType.byEntity
                        ' se è stato definito un layer con colore ne tengo conto 

                        Dim EColore As Color
                        Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)
                        EColore = Altezza2Grafica
                        entità3d.Add(itemBar)
                        If Err.Number <> 0 Then
                            entità3d.Remove(itemBar)
                        End If
                        entità3d(entità3d.Count - 1).EntityData = CurStruttura
                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d(entità3d.Count - 1).Color = EColore

                        If Nomi Then
                            Dim leaderT2 As New devDept.Eyeshot.Labels.LeaderAndText((CurStruttura.Grafica.Punti(0).X), (CurStruttura.Grafica.Punti(0).Y), Altezza + pEdificio.Livelli(LivelloCorrenteDB).hNetta / 2, CurStruttura.Codice, fLocale, Drawing.Color.Black, descrizione)
                            leaderT2.Alignment = ContentAlignment.BottomCenter

                        End If

                    ' AGGETTANTEV: a vertical slab raised on the edge between the first two
                    ' vertices returned by GetVertex.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.AGGETTANTEV
                        If pEdificio.Layers.LayerVisibile("AggettiV") = False Then Exit Select
                        Dim Vp1, Vp2, Vp3, Vp4 As New WW.Math.Point2D

                        CurStruttura.GetVertex(Vp1, Vp2, Vp3, Vp4)

                        X1 = Vp1.X
                        Y1 = Vp1.Y
                        X2 = Vp2.X
                        Y2 = Vp2.Y


                        ' Altezza is lifted by this level's hPav minus HPavCorrente for this
                        ' structure only. The subtraction at the end of the case restores it, and
                        ' no exit sits between the two, so later structures stay at the level
                        ' base.
                        differenzaS = pEdificio.Livelli(LivelloCorrenteDB).hPav - HPavCorrente
                        Altezza = Altezza + differenzaS

                        ' Rectangle in the vertical plane through the edge, from the shifted floor
                        ' up to HNettaCorrente above it, listed corner by corner.
                        poligonoAggetto(0) = New Point3D(X1, Y1, Altezza)
                        poligonoAggetto(1) = New Point3D(X2, Y2, Altezza)
                        poligonoAggetto(2) = New Point3D(X2, Y2, Altezza + HNettaCorrente)
                        poligonoAggetto(3) = New Point3D(X1, Y1, Altezza + HNettaCorrente)

                        Dim vDirec1 As New Vector3D(X2 - X1, Y2 - Y1, 0)
                        Dim VnA As New Vector3D(0, 0, 1)

                        Dim VnB As Vector3D
                        ' Z crossed with the edge direction gives the horizontal normal on the
                        ' left of travel. It is normalized and scaled by -Spessore, so the slab
                        ' grows to the right. Example: an edge along +X gives VnB (0,1,0) and a
                        ' thickness vector (0,-Spessore,0).
                        VnB = Vector3D.Cross(VnA, vDirec1)
                        VnB.Normalize()

                        ' Tred_GetSolido receives the rectangle and the thickness vector. A
                        ' Nothing result skips the style settings and the Add below.
                        SPoligono = Tred_GetSolido(poligonoAggetto, VnB * -CurStruttura.Spessore, 0)
                        ' se è stato definito un layer con colore ne tengo conto 
                        If SPoligono Is Nothing = False Then
                            SPoligono.Selected = CurStruttura.Grafica.Selezionata
                            SPoligono.Selectable = CurStruttura.Grafica.Bloccato = False
                            SPoligono.ColorMethod = colorMethodType.byEntity
                            SPoligono.LineWeight = 0.1
                            SPoligono.LineWeightMethod = colorMethodType.byEntity
                            ' se è stato definito un layer con colore ne tengo conto 
                            Dim EColore As Color
                            Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)
                            EColore = Altezza2Grafica
                            SPoligono.Color = EColore
                        End If

                        Err.Clear()
                        If SPoligono Is Nothing = False Then
                            entità3d.Add(SPoligono)
                        End If

                        If Err.Number <> 0 Then
                            entità3d.Remove(SPoligono)
                        End If
                        entità3d(entità3d.Count - 1).EntityData = CurStruttura
                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d(entità3d.Count - 1).Color = Altezza2Grafica


                        If Nomi Then
                            Dim leaderT As New devDept.Eyeshot.Labels.LeaderAndText(X1, Y1, Altezza + pEdificio.Livelli(LivelloCorrenteDB).hNetta / 2, CurStruttura.Codice, fLocale, Drawing.Color.Black, descrizione)
                            leaderT.Alignment = ContentAlignment.BottomCenter
                        End If

                        ' Undoes the lift applied at the start of this case.
                        Altezza = Altezza - differenzaS


                    ' AGGETTANTEH: the plan outline turned into a solid of thickness Spessore and
                    ' hung from the top of the level.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.AGGETTANTEH
                        If pEdificio.Layers.LayerVisibile("AggettiH") = False Then Exit Select


                        ' Outlines with fewer than three points, or with a plan area under 0.01,
                        ' are skipped before any geometry is built. The same guard opens most of
                        ' the polygon-based cases below.
                        If CurStruttura.Grafica.Punti.Count <= 2 OrElse CurStruttura.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea < 0.01 Then Exit Select

                        Dim poligono As List(Of Point2D) = TreD_Creapoligono(CurStruttura)


                        ' The outline from TreD_Creapoligono goes to Tred_GetSolido with Spessore
                        ' in the height position.
                        SPoligono = Tred_GetSolido(poligono.ToArray, 0, 0, CurStruttura.Spessore, 0)

                        ' The base is moved to Altezza + hPav + hNetta minus the structure's own
                        ' Altezza. Example: level base 0, hPav 0.3, hNetta 2.7 and structure
                        ' Altezza 0.5 put the base at 2.5.
                        SPoligono.Translate(0, 0, Altezza + pEdificio.Livelli(LivelloCorrenteDB).hPav + pEdificio.Livelli(LivelloCorrenteDB).hNetta - CurStruttura.Altezza)

                        Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)

                        Err.Clear()
                        SPoligono.Selected = CurStruttura.Grafica.Selezionata
                        SPoligono.Selectable = CurStruttura.Grafica.Bloccato = False
                        entità3d.Add(SPoligono)
                        If Err.Number <> 0 Then
                            entità3d.Remove(SPoligono)
                        End If
                        entità3d(entità3d.Count - 1).EntityData = CurStruttura
                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d(entità3d.Count - 1).Color = Altezza2Grafica

                        If Nomi Then
                            ' Label at the midpoint of the third and fourth outline points,
                            ' Spessore above the level's net height.
                            Dim leaderT As New devDept.Eyeshot.Labels.LeaderAndText(((poligono(2).X + poligono(3).X) / 2), ((poligono(2).Y + poligono(3).Y) / 2), Altezza + pEdificio.Livelli(LivelloCorrenteDB).hNetta + CurStruttura.Spessore, CurStruttura.Codice, fLocale, Drawing.Color.Black, descrizione)
                            leaderT.Alignment = ContentAlignment.BottomCenter
                        End If

                    ' AGGETTANTEH_NUOVO: the 3D outline from TreD_CreaPoligono3D2 becomes a planar
                    ' mesh, is extruded down by Spessore and converted to a solid, and a point
                    ' entity is added on each vertex.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.AGGETTANTEH_NUOVO
                        If pEdificio.Layers.LayerVisibile("AggettiH") = False Then Exit Select

                        Dim poligono3D As List(Of Point3D) = TreD_CreaPoligono3D2(CurStruttura, Altezza, pEdificio.Livelli(LivelloCorrenteDB).hPav, pEdificio.Livelli(LivelloCorrenteDB).hSof, pEdificio.Livelli(LivelloCorrenteDB).hNetta, True)
                        ' Fewer than three points cannot form a planar face, so the structure is
                        ' skipped.
                        If poligono3D.Count <= 2 Then Exit Select

                        Dim PoligonoMesh As devDept.Eyeshot.Entities.Mesh = devDept.Eyeshot.Entities.Mesh.CreatePlanar(poligono3D, devDept.Eyeshot.Entities.Mesh.natureType.MulticolorSmooth)
                        PoligonoMesh.ExtrudePlanar(0, 0, -CurStruttura.Spessore)
                        PoligonoMesh.Selected = CurStruttura.Grafica.Selezionata
                        PoligonoMesh.Selectable = CurStruttura.Grafica.Bloccato = False

                        Disegna_GetGrafica(CurStruttura, Altezza2Grafica)

                        ' ConvertToSolid can return Nothing. In that case neither the solid nor
                        ' its vertex points are added.
                        Dim poligonoSolid As devDept.Eyeshot.Entities.Solid = PoligonoMesh.ConvertToSolid

                        If poligonoSolid Is Nothing = False Then

                            Dim pointA As Point3D = poligono3D(0)
                            Dim pointB As Point3D = poligono3D(1)
                            Dim pointC As Point3D = poligono3D(2)

                            Dim poilignoplane As New Plane(pointA, pointB, pointC)


                            Disegna_GetGrafica(CurStruttura, Altezza2Grafica)

                            ' The GUID is mapped to entità3d.Count before the Add, which is the
                            ' index the solid is about to take. An existing key is left unchanged,
                            ' so the first index recorded for a GUID is kept. Example: with 12
                            ' entities already listed, the solid lands at index 12 and the map
                            ' stores 12.
                            If entità3dDizionario.ContainsKey(CurStruttura.GUID) = False Then entità3dDizionario.Add(CurStruttura.GUID, entità3d.Count)
                            entità3d.Add(poligonoSolid)

                            entità3d(entità3d.Count - 1).EntityData = CurStruttura
                            entità3d(entità3d.Count - 1).Color = Altezza2Grafica
                            entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity


                            ' One point entity of size 3 per vertex, tagged with the GUID, a pipe
                            ' and the vertex index (GUID|0, GUID|1, …). The tag identifies both
                            ' the structure and the vertex position in its outline.
                            For i As Integer = 0 To poligono3D.Count - 1
                                entità3d.Add(New devDept.Eyeshot.Entities.Point(poligono3D(i), 3))
                                entità3d(entità3d.Count - 1).EntityData = CurStruttura.GUID & "|" & i
                                entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                entità3d(entità3d.Count - 1).Color = Altezza2Grafica
                            Next

                        End If

                    ' OSTACOLO: the plan outline extruded by the structure's Altezza.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.OSTACOLO
                        If pEdificio.Layers.LayerVisibile("Ostacoli") = False Then Exit Select

                        If CurStruttura.Grafica.Punti.Count <= 2 OrElse CurStruttura.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea < 0.01 Then Exit Select

                        Dim poligono As List(Of Point2D) = TreD_Creapoligono(CurStruttura)

                        SPoligono = Tred_GetSolido(poligono.ToArray, 0, 0, CurStruttura.Altezza, 0)
                        ' Moved to the level base without adding hPav, unlike the GEOTERMIA,
                        ' PILASTRO and COLONNINA cases, which stand on Altezza + hPav.
                        SPoligono.Translate(0, 0, Altezza)

                        Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)

                        Err.Clear()
                        SPoligono.Selected = CurStruttura.Grafica.Selezionata
                        SPoligono.Selectable = CurStruttura.Grafica.Bloccato = False
                        entità3d.Add(SPoligono)
                        If Err.Number <> 0 Then
                            entità3d.Remove(SPoligono)
                        End If
                        entità3d(entità3d.Count - 1).EntityData = CurStruttura
                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d(entità3d.Count - 1).Color = Altezza2Grafica

                        If Nomi Then
                            Dim leaderT As New devDept.Eyeshot.Labels.LeaderAndText(((poligono(2).X + poligono(3).X) / 2), ((poligono(2).Y + poligono(3).Y) / 2), Altezza + pEdificio.Livelli(LivelloCorrenteDB).hNetta / 2, CurStruttura.Codice, fLocale, Drawing.Color.Black, descrizione)
                            leaderT.Alignment = ContentAlignment.BottomCenter
                        End If

                    ' ALBERATURE: an OBJ model is read from disk or taken from the alberi3D cache,
                    ' turned, scaled to the requested height and placed on centroAlbero. Any
                    ' exception inside the Try only writes a debug line, and the structure then
                    ' gets no entity.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ALBERATURE
                        Try
                            If pEdificio.Layers.LayerVisibile("Alberi") = False Then Exit Select
                            If CurStruttura.Grafica.Punti.Count < 1 Then Exit Select

                            '*******************************************************************
                            '*** prendo il modello del 3D di riferimento dal disco fisso
                            '*******************************************************************
                            Dim modello As String
                            Dim SubDirModello As String

                            modello = CurStruttura.modelloAlbero
                            ' indexConsideraOstacolo selects the model subfolder: 0 gives
                            ' sempreverde, 2 gives siepe, and every other value gives
                            ' caducifoglie.
                            Select Case CurStruttura.indexConsideraOstacolo
                                Case 0
                                    SubDirModello = "sempreverde"
                                Case 2
                                    SubDirModello = "siepe"
                                Case Else
                                    '*** 1 caducifoglia invernale
                                    SubDirModello = "caducifoglie"
                            End Select


                            ' The file is modelloAlbero plus .obj inside that subfolder.
                            modello = IO.Path.Combine(Strumenti.Programma.Folder_Modelli(SubDirModello), modello & ".obj")

                            Dim solidoAlbero As Solid
                            ' alberi3D caches solids by the path actually read. A cache hit is
                            ' cloned so the rotation, scaling and translation below do not alter
                            ' the cached solid. A freshly read solid is stored as a clone for the
                            ' same reason.
                            If alberi3D.ContainsKey(modello) Then
                                solidoAlbero = CType(alberi3D.Item(modello).Clone, Solid)
                            Else
                                ' When the named file does not exist, the first .obj in the
                                ' subfolder is read instead, and that file's path becomes the
                                ' cache key.
                                If IO.File.Exists(modello) = False Then
                                    'prendo il primo file della directory root
                                    Dim gg = Strumenti.Programma.Folder_Modelli(SubDirModello)
                                    Dim files = IO.Directory.GetFiles(gg, "*.obj")
                                    If files.Length > 0 Then
                                        modello = files(0)
                                    End If
                                End If
                                Dim reader As New devDept.Eyeshot.Translators.ReadOBJ(modello)
                                reader.DoWork()
                                Dim mesh3DSct As devDept.Eyeshot.Entities.Mesh = Nothing
                                ' Only the first Mesh among the read entities is used. If there is
                                ' none, mesh3DSct stays Nothing, ConvertToSolid throws, and the
                                ' Catch below drops the structure.
                                For i As Integer = 0 To reader.Entities.Length - 1
                                    If TypeOf reader.Entities(i) Is Mesh Then
                                        mesh3DSct = reader.Entities(i)
                                        Exit For
                                    End If
                                Next


                                solidoAlbero = mesh3DSct.ConvertToSolid
                                alberi3D(modello) = CType(solidoAlbero.Clone, Solid)


                            End If

                            'ruoto di 90gradi attorno all'asse X
                            Dim vettore As New Vector3D(1, 0, 0)
                            ' A +90 degree rotation about X maps the model's Y axis onto Z, which
                            ' is the axis whose extent is measured next.
                            solidoAlbero.Rotate(Math.PI / 2, vettore)

                            ' The uniform scale factor is the requested height over the
                            ' bounding-box height along Z. Example: a model 5 units tall and a
                            ' structure Altezza of 10 give a factor of 2. Scaling happens before
                            ' the translation, so the placement point itself is not scaled.
                            Dim altezza3D = solidoAlbero.BoxMax.Z - solidoAlbero.BoxMin.Z
                            Dim profondita3D = Math.Max(solidoAlbero.BoxMax.X - solidoAlbero.BoxMin.X, solidoAlbero.BoxMax.Y - solidoAlbero.BoxMin.Y)
                            Dim difference = CurStruttura.Altezza / altezza3D

                            solidoAlbero.Scale(difference)
                            ' The scaled model is moved to the plan point centroAlbero at the
                            ' level base.
                            solidoAlbero.Translate(CurStruttura.centroAlbero.X, CurStruttura.centroAlbero.Y, Altezza)


                            Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)

                            Err.Clear()

                            solidoAlbero.Selected = CurStruttura.Grafica.Selezionata
                            solidoAlbero.Selectable = CurStruttura.Grafica.Bloccato = False
                            entità3d.Add(solidoAlbero)
                            If Err.Number <> 0 Then
                                entità3d.Remove(solidoAlbero)
                            End If
                            entità3d(entità3d.Count - 1).EntityData = CurStruttura
                            entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            entità3d(entità3d.Count - 1).Color = Altezza2Grafica

                        Catch ex As Exception
                            System.Diagnostics.Debug.WriteLine("Errore generazione albero 3D - 2")
                        End Try
                    ' GEOTERMIA: the plan outline extruded by the structure's Altezza, with its
                    ' index recorded in entità3dDizionario.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.GEOTERMIA
                        If pEdificio.Layers.LayerVisibile("Geotermia") = False Then Exit Select

                        If CurStruttura.Grafica.Punti.Count <= 2 OrElse CurStruttura.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea < 0.01 Then Exit Select

                        Dim poligono As List(Of Point2D) = TreD_Creapoligono(CurStruttura)

                        SPoligono = Tred_GetSolido(poligono.ToArray, 0, 0, CurStruttura.Altezza, 0)
                        ' Placed on the floor build-up: Altezza + hPav.
                        SPoligono.Translate(0, 0, Altezza + pEdificio.Livelli(LivelloCorrenteDB).hPav)

                        Disegna_GetGrafica(CurStruttura, Altezza2Grafica)

                        Err.Clear()
                        SPoligono.Selected = CurStruttura.Grafica.Selezionata
                        SPoligono.Selectable = CurStruttura.Grafica.Bloccato = False
                        If entità3dDizionario.ContainsKey(CurStruttura.GUID) = False Then entità3dDizionario.Add(CurStruttura.GUID, entità3d.Count)
                        entità3d.Add(SPoligono)
                        If Err.Number <> 0 Then
                            entità3d.Remove(SPoligono)
                        End If
                        entità3d(entità3d.Count - 1).EntityData = CurStruttura
                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d(entità3d.Count - 1).Color = Altezza2Grafica

                    ' COLONNINA: uses COLONNINA.obj from the root models folder when that file
                    ' exists, otherwise the plan outline extruded as in PILASTRO. The outline
                    ' guard runs before either branch, and any exception only writes a debug line.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COLONNINA
                        '*******************************************************************
                        '*** prendo il modello del 3D di riferimento dal disco fisso
                        '*******************************************************************
                        Try
                            If pEdificio.Layers.LayerVisibile("Altro") = False Then Exit Select
                            If CurStruttura.Grafica.Punti.Count <= 2 OrElse CurStruttura.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea < 0.01 Then Exit Select


                            Dim modello = IO.Path.Combine(Strumenti.Programma.Folder_Modelli(""), "COLONNINA.obj")
                            ' The file is read for every COLONNINA structure; unlike ALBERATURE,
                            ' nothing is cached.
                            If IO.File.Exists(modello) Then
                                Dim reader As New devDept.Eyeshot.Translators.ReadOBJ(modello)
                                reader.DoWork()
                                Dim mesh3DSct As devDept.Eyeshot.Entities.Mesh = Nothing
                                For i As Integer = 0 To reader.Entities.Length - 1
                                    If TypeOf reader.Entities(i) Is Mesh Then
                                        mesh3DSct = reader.Entities(i)
                                        Exit For
                                    End If
                                Next

                                Dim vettore As New Vector3D(1, 0, 0)

                                Dim solidoAlbero As Solid = mesh3DSct.ConvertToSolid
                                ' Same rotation about X and height scaling as ALBERATURE.
                                solidoAlbero.Rotate(Math.PI / 2, vettore)

                                Dim altezza3D = solidoAlbero.BoxMax.Z - solidoAlbero.BoxMin.Z
                                Dim profondita3D = Math.Max(solidoAlbero.BoxMax.X - solidoAlbero.BoxMin.X, solidoAlbero.BoxMax.Y - solidoAlbero.BoxMin.Y)
                                Dim difference = CurStruttura.Altezza / altezza3D
                                solidoAlbero.Scale(difference)
                                solidoAlbero.Translate(CurStruttura.centroAlbero.X, CurStruttura.centroAlbero.Y, Altezza)
                                ' After the move to centroAlbero, the model is spun by Angolo
                                ' degrees about a vertical axis through that point, so it turns in
                                ' place. Example: Angolo 90 becomes PI/2 radians.
                                solidoAlbero.Rotate((CurStruttura.Angolo * PI) / 180, New Vector3D(0, 0, 1), New Point3D(CurStruttura.centroAlbero.X, CurStruttura.centroAlbero.Y, 0))

                                Disegna_GetGrafica(CurStruttura, Altezza2Grafica)

                                Err.Clear()
                                solidoAlbero.Selected = CurStruttura.Grafica.Selezionata
                                solidoAlbero.Selectable = CurStruttura.Grafica.Bloccato = False
                                ' Index recorded before the Add, as in the other cases that fill
                                ' entità3dDizionario.
                                If entità3dDizionario.ContainsKey(CurStruttura.GUID) = False Then entità3dDizionario.Add(CurStruttura.GUID, entità3d.Count)
                                entità3d.Add(solidoAlbero)
                                If Err.Number <> 0 Then
                                    entità3d.Remove(solidoAlbero)
                                End If
                                entità3d(entità3d.Count - 1).EntityData = CurStruttura
                                entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                entità3d(entità3d.Count - 1).Color = Altezza2Grafica

                            Else

                                ' Used when the model file is absent: the plan outline is extruded
                                ' by the structure's Altezza and placed at Altezza + hPav.
                                Dim poligono As List(Of Point2D) = TreD_Creapoligono(CurStruttura)

                                SPoligono = Tred_GetSolido(poligono.ToArray, 0, 0, CurStruttura.Altezza, 0)

                                SPoligono.Translate(0, 0, Altezza + pEdificio.Livelli(LivelloCorrenteDB).hPav)

                                Disegna_GetGrafica(CurStruttura, Altezza2Grafica)

                                Err.Clear()
                                SPoligono.Selected = CurStruttura.Grafica.Selezionata
                                SPoligono.Selectable = CurStruttura.Grafica.Bloccato = False
                                If entità3dDizionario.ContainsKey(CurStruttura.GUID) = False Then entità3dDizionario.Add(CurStruttura.GUID, entità3d.Count)
                                entità3d.Add(SPoligono)
                                If Err.Number <> 0 Then
                                    entità3d.Remove(SPoligono)
                                End If
                                entità3d(entità3d.Count - 1).EntityData = CurStruttura
                                entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                entità3d(entità3d.Count - 1).Color = Altezza2Grafica

                            End If

                        Catch ex As Exception
                            System.Diagnostics.Debug.WriteLine("Errore generazione colonnina 3D")
                        End Try


                    ' PILASTRO: the plan outline extruded by the structure's Altezza, with its
                    ' index recorded in entità3dDizionario.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PILASTRO
                        If pEdificio.Layers.LayerVisibile("Pilastri") = False Then Exit Select

                        If CurStruttura.Grafica.Punti.Count <= 2 OrElse CurStruttura.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea < 0.01 Then Exit Select

                        Dim poligono As List(Of Point2D) = TreD_Creapoligono(CurStruttura)

                        SPoligono = Tred_GetSolido(poligono.ToArray, 0, 0, CurStruttura.Altezza, 0)

                        ' Placed on the floor build-up: Altezza + hPav.
                        SPoligono.Translate(0, 0, Altezza + pEdificio.Livelli(LivelloCorrenteDB).hPav)

                        Disegna_GetGrafica(CurStruttura, Altezza2Grafica)

                        Err.Clear()
                        SPoligono.Selected = CurStruttura.Grafica.Selezionata
                        SPoligono.Selectable = CurStruttura.Grafica.Bloccato = False
                        If entità3dDizionario.ContainsKey(CurStruttura.GUID) = False Then entità3dDizionario.Add(CurStruttura.GUID, entità3d.Count)
                        entità3d.Add(SPoligono)
                        If Err.Number <> 0 Then
                            entità3d.Remove(SPoligono)
                        End If
                        entità3d(entità3d.Count - 1).EntityData = CurStruttura
                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d(entità3d.Count - 1).Color = Altezza2Grafica

                    ' PARAPETTO: the stored outline is rebuilt in place. The first (Count - 1) \ 2
                    ' points are kept as a reference line, and an offset line at distance
                    ' Profondita is computed. Grafica.Punti then becomes the reference line, the
                    ' offset line reversed, and a closing point. Example: a stored 5-point outline
                    ' keeps 2 points and is rebuilt into 5 again, so repeated draws reproduce the
                    ' same shape.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARAPETTO
                        If pEdificio.Layers.LayerVisibile("Parapetti") = False Then Exit Select
                        Dim nuovopoligonoA As New List(Of PointF)
                        Dim nuovopoligonoB As New List(Of PointF)
                        Dim nx As Single
                        Dim ny As Single


                        ' Integer division sets how many points are kept: 9 stored points keep 4,
                        ' and 5 keep 2.
                        For i As Integer = 0 To (CurStruttura.Grafica.Punti.Count - 1) \ 2 - 1
                            nuovopoligonoB.Add(CurStruttura.Grafica.Punti(i))
                        Next
                        'pulisce quelli originali

                        CurStruttura.Grafica.Punti.Clear()

                        ' Grafica.Punti was cleared just above and is refilled here, so after
                        ' drawing the structure itself holds the rebuilt outline. At the two ends,
                        ' the offset point is the end point moved Profondita along the normal of
                        ' its only segment.
                        For i As Integer = 0 To nuovopoligonoB.Count - 1
                            CurStruttura.Grafica.Punti.Add(nuovopoligonoB(i))
                            If i = 0 Then
                                ' Input_GetVersoreNormale returns the segment normal in nx, ny.
                                ' The offset applies nx as given and ny negated, here and at the
                                ' other end.
                                Input_GetVersoreNormale(nuovopoligonoB(i).X, nuovopoligonoB(i).Y, nuovopoligonoB(i + 1).X, nuovopoligonoB(i + 1).Y, nx, ny)
                                Dim innesto As System.Drawing.PointF
                                innesto = New System.Drawing.PointF
                                innesto.X = nuovopoligonoB(i).X + CurStruttura.Profondita * nx
                                innesto.Y = nuovopoligonoB(i).Y + CurStruttura.Profondita * -ny
                                nuovopoligonoA.Add(innesto)

                            ElseIf i = nuovopoligonoB.Count - 1 Then
                                Input_GetVersoreNormale(nuovopoligonoB(i - 1).X, nuovopoligonoB(i - 1).Y, nuovopoligonoB(i).X, nuovopoligonoB(i).Y, nx, ny)
                                Dim innesto As System.Drawing.PointF
                                innesto = New System.Drawing.PointF
                                innesto.X = nuovopoligonoB(i).X + CurStruttura.Profondita * nx
                                innesto.Y = nuovopoligonoB(i).Y + CurStruttura.Profondita * -ny
                                nuovopoligonoA.Add(innesto)
                            Else

                                ' versore tratta 1
                                Input_GetVersoreNormale(nuovopoligonoB(i - 1).X, nuovopoligonoB(i - 1).Y, nuovopoligonoB(i).X, nuovopoligonoB(i).Y, nx, ny)
                                ' Inner vertex: the offset lines of the two adjacent segments are
                                ' intersected to get the corner point, so the offset line stays at
                                ' distance Profondita from both segments.
                                Dim Vt1 As New WW.Math.Vector2D(nx, ny)

                                ' versore tratta 2
                                Input_GetVersoreNormale(nuovopoligonoB(i).X, nuovopoligonoB(i).Y, nuovopoligonoB(i + 1).X, nuovopoligonoB(i + 1).Y, nx, ny)
                                Dim Vt2 As New WW.Math.Vector2D(nx, ny)

                                'vettore direzione 1
                                Dim Vdir1 As New WW.Math.Vector2D(nuovopoligonoB(i).X - nuovopoligonoB(i - 1).X, nuovopoligonoB(i).Y - nuovopoligonoB(i - 1).Y)
                                Vdir1.Normalize()

                                'vettore direzione 2
                                Dim Vdir2 As New WW.Math.Vector2D(nuovopoligonoB(i + 1).X - nuovopoligonoB(i).X, nuovopoligonoB(i + 1).Y - nuovopoligonoB(i).Y)
                                Vdir2.Normalize()

                                'prolungo un pò i segmenti che rappresentano gli spessori  
                                'segmento 1
                                Dim segmento1 As New WW.Math.Geometry.Segment2D(nuovopoligonoB(i - 1).X + CurStruttura.Profondita * Vt1.X + Vdir1.X * -3,
                                                                                    nuovopoligonoB(i - 1).Y + CurStruttura.Profondita * -Vt1.Y + Vdir1.Y * -3,
                                                                                    nuovopoligonoB(i).X + CurStruttura.Profondita * Vt1.X + Vdir1.X * 3,
                                                                                    nuovopoligonoB(i).Y + CurStruttura.Profondita * -Vt1.Y + Vdir1.Y * 3)
                                'segmento 2
                                Dim segmento2 As New WW.Math.Geometry.Segment2D(nuovopoligonoB(i).X + CurStruttura.Profondita * Vt2.X + Vdir2.X * -3,
                                                                                    nuovopoligonoB(i).Y + CurStruttura.Profondita * -Vt2.Y + Vdir2.Y * -3,
                                                                                    nuovopoligonoB(i + 1).X + CurStruttura.Profondita * Vt2.X + Vdir2.X * 3,
                                                                                    nuovopoligonoB(i + 1).Y + CurStruttura.Profondita * -Vt2.Y + Vdir2.Y * 3)

                                ' Each offset segment is extended 3 units past both of its ends so
                                ' that the two can still meet at the corner. When they do not
                                ' intersect, no offset point is added for this vertex, and the
                                ' offset line has fewer points than the reference line.
                                If WW.Math.Geometry.Segment2D.Intersects(segmento1, segmento2) Then
                                    Dim Tt(10) As Double
                                    Dim Ct(10) As Double

                                    WW.Math.Geometry.Segment2D.GetIntersectionParameters(segmento1, segmento2, Tt, Ct)
                                    ' The crossing point is the first segment's start plus the
                                    ' first returned parameter times that segment's delta vector.
                                    Dim pInt As WW.Math.Point2D = segmento1.Start + Tt(0) * segmento1.GetDelta()

                                    Dim innesto As System.Drawing.PointF
                                    innesto = New System.Drawing.PointF
                                    innesto.X = pInt.X
                                    innesto.Y = pInt.Y
                                    nuovopoligonoA.Add(innesto)
                                End If
                            End If
                        Next

                        ' Offset points are appended in reverse, so the outline runs out along the
                        ' reference line and back along the offset line without crossing itself.
                        ' The final point repeats the first to close it.
                        For i As Integer = nuovopoligonoA.Count - 1 To 0 Step -1
                            CurStruttura.Grafica.Punti.Add(nuovopoligonoA(i))
                        Next


                        CurStruttura.Grafica.Punti.Add(New PointF(CurStruttura.Grafica.Punti(0).X, CurStruttura.Grafica.Punti(0).Y))

                        ' The area guard is repeated on the rebuilt outline.
                        If CurStruttura.Grafica.Punti.Count <= 2 OrElse CurStruttura.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea < 0.01 Then Exit Select


                        ' Five points mean a single straight segment (two reference points, two
                        ' offset points, one closing point). It becomes a prism whose top follows
                        ' H1 to H2 and whose bottom follows HSotto to HSotto2. Any other count
                        ' falls to the generic extrusion in the Else branch.
                        If CurStruttura.Grafica.Punti.Count = 5 Then
                            Dim poligono3D As List(Of Point3D) = New List(Of Point3D)


                            Dim p1, p2, p3, p4 As WW.Math.Point2D
                            CurStruttura.GetVertex(p1, p2, p3, p4)




                            ' The axis runs from the midpoint of the p1-p4 end to the midpoint of
                            ' the p2-p3 end. Lunghezza is its length and the divisor in the slope
                            ' angles below. Example: p1 (0,0) and p4 (0,0.2) put X1, Y1 at
                            ' (0,0.1).
                            X1 = (p1.X + p4.X) / 2
                            Y1 = (p1.Y + p4.Y) / 2
                            X2 = (p2.X + p3.X) / 2
                            Y2 = (p2.Y + p3.Y) / 2
                            Lunghezza = Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2)

                            Dim verificaPonti As Boolean = False
                            Dim ricalcolaPiano As Boolean = False

                            ' Everything from the axis vectors to the Add runs in a Try whose
                            ' empty Catch discards any exception, so a failure here can leave the
                            ' structure without its prism.
                            Try
                                Dim vDirec1 = New Vector3D(X2 - X1, Y2 - Y1, 0)
                                vDirec1.Normalize()
                                Dim VnA As New Vector3D(0, 0, 1)

                                Dim VnB As Vector3D = Vector3D.Cross(vDirec1, VnA)
                                VnB.Normalize()

                                ' The closing point is left out, so the base polygon is the four
                                ' corners at Altezza.
                                For i As Integer = 0 To CurStruttura.Grafica.Punti.Count - 2
                                    Dim puntoLocale As PointF = CurStruttura.Grafica.Punti(i)
                                    poligono3D.Add(New Point3D(puntoLocale.X, puntoLocale.Y, Altezza))
                                Next

                                ' Extruded straight up by the larger end height plus HSotto, tall
                                ' enough for both cutting planes to trim it.
                                SPoligono = Tred_GetSolido(poligono3D.ToArray, VnA * (Math.Max(CurStruttura.H1, CurStruttura.H2) + CurStruttura.HSotto), 0)

                                ' Top plane: tan(PhiPP3D) is (H1 - H2) / Lunghezza. The normal
                                ' takes sin of that angle along the axis and cos vertically,
                                ' scaled by the slope length, which makes it perpendicular to the
                                ' line from H1 at the start to H2 at the end. Example: Lunghezza
                                ' 4, H1 1.2, H2 0.8 give tan 0.1, and the normal leans toward the
                                ' lower end. The plane passes through p2 at Altezza + H2 + HSotto.
                                PhiPP3D = Math.Atan((CurStruttura.H1 - CurStruttura.H2) / Lunghezza)
                                Dim ipotSup As Single = Math.Sqrt(Lunghezza ^ 2 + (CurStruttura.H2 - CurStruttura.H1) ^ 2)
                                NormPP3D = New Vector3D(ipotSup * Math.Sin(PhiPP3D) * (X2 - X1) / Lunghezza, ipotSup * Math.Sin(PhiPP3D) * (Y2 - Y1) / Lunghezza, ipotSup * Math.Cos(PhiPP3D))
                                PianoP3D = New Plane(New Point3D(p2.X, p2.Y, Altezza + CurStruttura.H2 + CurStruttura.HSotto), NormPP3D)
                                Dim et As devDept.Eyeshot.booleanFailureType = SPoligono.CutBy(PianoP3D)
                                ' If CutBy reports FaceIntersection, the plane is raised by 0.001
                                ' and the cut is tried once more. The outcome of that second cut
                                ' is not examined.
                                If et = devDept.Eyeshot.booleanFailureType.FaceIntersection Then
                                    PianoP3D.Translate(0, 0, 0.001)
                                    Dim ress As devDept.Eyeshot.booleanFailureType = SPoligono.CutBy(PianoP3D)

                                End If
                                ' Set unconditionally, so the bottom cut runs whether or not
                                ' HSotto and HSotto2 differ.
                                verificaPonti = True

                                If verificaPonti OrElse Math.Abs(CurStruttura.HSotto - CurStruttura.HSotto2) > 0.01 Then
                                    ' Bottom plane: built the same way from HSotto and HSotto2,
                                    ' with the normal flipped, through p1 at Altezza + HSotto.
                                    ' With equal values the plane is horizontal at HSotto above
                                    ' the base.
                                    PhiPP3D = Math.Atan((CurStruttura.HSotto - CurStruttura.HSotto2) / Lunghezza)
                                    Dim ipot As Single = Math.Sqrt(Lunghezza ^ 2 + (CurStruttura.HSotto2 - CurStruttura.HSotto) ^ 2)
                                    NormPP3D = New Vector3D(ipot * Math.Sin(PhiPP3D) * (X2 - X1) / Lunghezza, ipot * Math.Sin(PhiPP3D) * (Y2 - Y1) / Lunghezza, ipot * Math.Cos(PhiPP3D))
                                    NormPP3D = NormPP3D * -1

                                    PianoP3D = New Plane(New Point3D(p1.X, p1.Y, Altezza + CurStruttura.HSotto), NormPP3D)
                                    et = SPoligono.CutBy(PianoP3D)
                                    If et = devDept.Eyeshot.booleanFailureType.FaceIntersection Then
                                        PianoP3D.Translate(0, 0, 0.001)
                                        Dim ress As devDept.Eyeshot.booleanFailureType = SPoligono.CutBy(PianoP3D)
                                    End If

                                End If
                                ' Style and color are applied only when Tred_GetSolido returned a
                                ' solid.
                                If Not SPoligono Is Nothing Then
                                    SPoligono.Selected = CurStruttura.Grafica.Selezionata
                                    SPoligono.Selectable = CurStruttura.Grafica.Bloccato = False
                                    SPoligono.ColorMethod = colorMethodType.byEntity

                                    Disegna_GetGrafica(CurStruttura, Altezza2Grafica)

                                    SPoligono.Color = Altezza2Grafica
                                End If

                                If ricalcolaPiano Then
                                    SPoligono.Translate(0, 0, Altezza + pEdificio.Livelli(LivelloCorrenteDB).hPav + pEdificio.Livelli(LivelloCorrenteDB).hSof / 2 + pEdificio.Livelli(LivelloCorrenteDB).hNetta)
                                End If

                                If Not SPoligono Is Nothing Then
                                    ' Index recorded before the Add. The Err branch below removes
                                    ' both the map entry and the solid.
                                    If entità3dDizionario.ContainsKey(CurStruttura.GUID) = False Then entità3dDizionario.Add(CurStruttura.GUID, entità3d.Count)
                                    entità3d.Add(SPoligono)
                                End If

                                If Err.Number > 0 Then
                                    If entità3dDizionario.ContainsKey(CurStruttura.GUID) = True Then entità3dDizionario.Remove(CurStruttura.GUID)
                                    entità3d.Remove(SPoligono)
                                Else
                                    entità3d(entità3d.Count - 1).EntityData = CurStruttura
                                End If
                            Catch
                            End Try


                        Else

                            ' PARAPETTO outlines with any count other than five: the outline is
                            ' extruded by the structure's Altezza and lifted to Altezza + hPav +
                            ' hSof / 2 + hNetta. Example: base 0, hPav 0.3, hSof 0.3 and hNetta
                            ' 2.7 put its bottom at 3.15.
                            Dim poligono As List(Of Point2D) = TreD_Creapoligono(CurStruttura)

                            SPoligono = Tred_GetSolido(poligono.ToArray(), 0, 0, CurStruttura.Altezza, 0)

                            SPoligono.Translate(0, 0, Altezza + pEdificio.Livelli(LivelloCorrenteDB).hPav + pEdificio.Livelli(LivelloCorrenteDB).hSof / 2 + pEdificio.Livelli(LivelloCorrenteDB).hNetta)

                            Disegna_GetGrafica(CurStruttura, Altezza2Grafica)

                            Err.Clear()
                            SPoligono.Selected = CurStruttura.Grafica.Selezionata
                            SPoligono.Selectable = CurStruttura.Grafica.Bloccato = False
                            If entità3dDizionario.ContainsKey(CurStruttura.GUID) = False Then entità3dDizionario.Add(CurStruttura.GUID, entità3d.Count)
                            entità3d.Add(SPoligono)
                            If Err.Number <> 0 Then
                                entità3d.Remove(SPoligono)
                            End If
                            entità3d(entità3d.Count - 1).EntityData = CurStruttura
                            entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            entità3d(entità3d.Count - 1).Color = Altezza2Grafica

                        End If


                    ' LOCALE: a 0.01-thick slab of the footprint is placed on the floor build-up.
                    ' Dispersioni_CalcolaLocaleConCopertura then hands back a solid in
                    ' solidoLocale, which is lifted by Altezza and added with the same color and
                    ' EntityData.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE
                        If pEdificio.Layers.LayerVisibile("Locali") = False Then Exit Select

                        If CurStruttura.Grafica.Punti.Count <= 2 OrElse CurStruttura.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea < 0.01 Then Exit Select


                        Dim poligono As List(Of Point2D) = TreD_Creapoligono(CurStruttura)

                        SPoligono = Tred_GetSolido(poligono.ToArray(), 0, 0, 0.01, 0)

                        ' Placed on the floor build-up at Altezza + hPav.
                        SPoligono.Translate(0, 0, Altezza + pEdificio.Livelli(LivelloCorrenteDB).hPav)

                        Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)

                        Err.Clear()
                        SPoligono.Selected = CurStruttura.Grafica.Selezionata
                        SPoligono.Selectable = CurStruttura.Grafica.Bloccato = False
                        entità3d.Add(SPoligono)
                        If Err.Number <> 0 Then
                            entità3d.Remove(SPoligono)
                        End If
                        entità3d(entità3d.Count - 1).EntityData = CurStruttura
                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d(entità3d.Count - 1).Color = Altezza2Grafica

                        If Nomi Then
                            Dim leaderT As New devDept.Eyeshot.Labels.LeaderAndText(((poligono(2).X + poligono(3).X) / 2), ((poligono(2).Y + poligono(3).Y) / 2), Altezza + pEdificio.Livelli(LivelloCorrenteDB).hNetta / 2, CurStruttura.Codice, fLocale, Drawing.Color.Black, descrizione)
                            leaderT.Alignment = ContentAlignment.BottomCenter

                        End If
                        'calcola le dispersioni areali
                        Dispersioni_CalcolaLocaleConCopertura(CurStruttura, LivelloCorrenteDB, True, solidoLocale)
                        ' solidoLocale is declared once per level, not once per structure. It is
                        ' added only when it is not Nothing after the call.
                        If solidoLocale Is Nothing = False Then
                            '******** cerco questo oggetto struttura se c'è dentro il solido si troverà anche il suo ID 
                            solidoLocale.Translate(0, 0, Altezza)
                            solidoLocale.Selected = CurStruttura.Grafica.Selezionata
                            solidoLocale.Selectable = CurStruttura.Grafica.Bloccato = False

                            entità3d.Add(solidoLocale)
                            entità3d(entità3d.Count - 1).EntityData = CurStruttura
                            entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            entità3d(entità3d.Count - 1).Color = Altezza2Grafica
                        End If


                    ' SPAZIO_NON_RISCALDATO: the same footprint slab and solid from
                    ' Dispersioni_CalcolaLocaleConCopertura as LOCALE, under its own layer.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SPAZIO_NON_RISCALDATO
                        If pEdificio.Layers.LayerVisibile("Zone_non_riscaldate") = False Then Exit Select

                        If CurStruttura.Grafica.Punti.Count <= 2 OrElse CurStruttura.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea < 0.01 Then Exit Select

                        Dim poligono As List(Of Point2D) = TreD_Creapoligono(CurStruttura)

                        SPoligono = Tred_GetSolido(poligono.ToArray, 0, 0, 0.01, 0)

                        SPoligono.Translate(0, 0, Altezza + pEdificio.Livelli(LivelloCorrenteDB).hPav)
                        Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)

                        SPoligono.Selected = CurStruttura.Grafica.Selezionata
                        SPoligono.Selectable = CurStruttura.Grafica.Bloccato = False

                        entità3d.Add(SPoligono)
                        entità3d(entità3d.Count - 1).EntityData = CurStruttura
                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d(entità3d.Count - 1).Color = Altezza2Grafica
                        If Nomi Then
                            Dim leaderT As New devDept.Eyeshot.Labels.LeaderAndText(((poligono(2).X + poligono(3).X) / 2), ((poligono(2).Y + poligono(3).Y) / 2), Altezza + pEdificio.Livelli(LivelloCorrenteDB).hNetta / 2, CurStruttura.Codice, fLocale, Drawing.Color.Black, descrizione)
                            leaderT.Alignment = ContentAlignment.BottomCenter
                        End If

                        ' As in LOCALE, the returned solid is lifted by Altezza before being
                        ' added.
                        Dispersioni_CalcolaLocaleConCopertura(CurStruttura, LivelloCorrenteDB, True, solidoLocale)
                        If solidoLocale Is Nothing = False Then
                            solidoLocale.Translate(0, 0, Altezza)
                            entità3d.Add(solidoLocale)
                            entità3d(entità3d.Count - 1).EntityData = CurStruttura
                            entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            entità3d(entità3d.Count - 1).Color = Altezza2Grafica
                        End If

                    ' PAVIMENTO: the 3D outline is extruded up by Spessore into solidoCasa. Each
                    ' hosted opening that has a stored outline is subtracted from it and drawn as
                    ' a thin slab, a flat face and optional edge bars. The holed solidoCasa is
                    ' added last.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO
                        If pEdificio.Layers.LayerVisibile("Pavimenti") = False Then Exit Select

                        If CurStruttura.Grafica.Punti.Count <= 2 OrElse CurStruttura.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea < 0.01 Then Exit Select

                        ' Outlines of three points or fewer are skipped here, a stricter limit
                        ' than the two-point guard above.
                        If CurStruttura.Grafica.GetPoligono(0, 0, Nothing, False, False).Count <= 3 Then Exit Select
                        Dim poligono3D As List(Of Point3D) = TreD_CreaPoligono3D(CurStruttura, Altezza, 0, 0, 0, True)
                        Dim solidoCasa As devDept.Eyeshot.Entities.Solid
                        Dim PoligonoMesh As devDept.Eyeshot.Entities.Mesh

                        If poligono3D.Count <= 2 Then Exit Select

                        ' A Smooth planar mesh extruded upward by Spessore, then converted to the
                        ' solid that openings are cut from.
                        PoligonoMesh = devDept.Eyeshot.Entities.Mesh.CreatePlanar(poligono3D, devDept.Eyeshot.Entities.Mesh.natureType.Smooth)
                        PoligonoMesh.ExtrudePlanar(0, 0, CurStruttura.Spessore)
                        solidoCasa = PoligonoMesh.ConvertToSolid

                        '*******************************************************************
                        '** gestisco eventuali vuoti
                        '*******************************************************************
                        Dim localiAll As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
                        ' GetFinestre returns the openings hosted by this structure. Those without
                        ' an entry in DizionarioStrutture under the key built below are skipped.
                        localiAll = pEdificio.Livelli(LivelloCorrenteDB).Strutture.GetFinestre(CurStruttura.GUID, False)


                        ' For each opening, the first graphic point is the placement point, and
                        ' AngoloRotazione (in degrees) is its rotation about Z.
                        For k = 0 To localiAll.Count - 1
                            Dim curLocale As TERMOLOG.Archivi.ElementiGrafici.Struttura = localiAll(k)
                            Dim posX As Single = curLocale.Grafica.Punti(0).X
                            Dim posY As Single = curLocale.Grafica.Punti(0).Y
                            Dim curCos As Single = Math.Cos(PI * curLocale.Grafica.AngoloRotazione / 180)
                            Dim curSin As Single = Math.Sin(PI * curLocale.Grafica.AngoloRotazione / 180)
                            Dim finestraH As Single = curLocale.H / 2


                            If finestraH = 0 Then finestraH = 0.01


                            Dim chiavestru As String
                            chiavestru = "2|" & curLocale.idDb.ToString

                            ' Openings with no stored outline under 2|idDb are skipped and leave
                            ' the slab untouched.
                            If Not progettoCorrente.IstanzaProprieta.DizionarioStrutture.ContainsKey(chiavestru) Then Continue For
                            Dim xStru = progettoCorrente.IstanzaProprieta.DizionarioStrutture(chiavestru)

                            Dim dx As Single
                            Dim dy As Single
                            Dim PoligonoExtrudePlanar As Mesh
                            Dim mtrxPt() As Point3D = Nothing

                            ReDim Preserve poligonoLocale(xStru.poligonoesterno.punti.Length)
                            finestraH += curLocale.H
                            ' Outline coordinates are shifted by half of the opening's Lunghezza
                            ' and H and added to the placement point, so an outline spanning
                            ' 0..Lunghezza by 0..H ends up centred on that point. Example:
                            ' Lunghezza 1.2 and H 0.8 turn the outline corner (0,0) into an offset
                            ' of (-0.6,-0.4). The copy of the first point closes the outline.
                            For i = 0 To xStru.poligonoesterno.punti.Length - 1
                                dx = xStru.poligonoesterno.punti(i).X - curLocale.Lunghezza / 2
                                dy = xStru.poligonoesterno.punti(i).Y - curLocale.H / 2
                                poligonoLocale(i) = New Point3D(posX + dx, posY + dy, Altezza)
                            Next
                            poligonoLocale(xStru.poligonoesterno.punti.Length) = poligonoLocale(0).Clone

                            ' Cutting prism: the outline extruded through the whole slab
                            ' thickness.
                            PoligonoExtrudePlanar = Mesh.CreatePlanar(poligonoLocale, Mesh.natureType.Smooth)

                            ' ********************

                            PoligonoExtrudePlanar.ExtrudePlanar(0, 0, CurStruttura.Spessore)
                            ' Rotated about the placement point, then subtracted. Solid.Difference
                            ' returns an array whose first solid replaces the slab; a Nothing
                            ' result leaves the slab as it was.
                            PoligonoExtrudePlanar.Rotate(PI * curLocale.Grafica.AngoloRotazione / 180, Vector3D.AxisZ, New Point3D(posX, posY, 0))
                            ' ********************
                            Dim vSolido As Solid = PoligonoExtrudePlanar.ConvertToSolid
                            Dim VS() As Solid
                            VS = Solid.Difference(solidoCasa, vSolido, 0)
                            If Not VS Is Nothing Then
                                solidoCasa = VS(0)

                                ' Solido casa è già stato disegnato una riga più in basso 
                                ' per il problema del 3d sfalsato
                                solidoCasa.Selected = CurStruttura.Grafica.Selezionata
                                solidoCasa.Selectable = CurStruttura.Grafica.Bloccato = False
                                solidoCasa.ColorMethod = colorMethodType.byEntity
                                Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)
                                solidoCasa.Color = Altezza2Grafica
                            End If

                            ' Thin slab: a 0.05-thick copy of the outer outline with each inner
                            ' outline subtracted, rotated the same way as the cut.
                            Dim PoligonoExtrudeFinestra As Mesh
                            PoligonoExtrudeFinestra = Mesh.CreatePlanar(poligonoLocale, Mesh.natureType.Smooth)
                            PoligonoExtrudeFinestra.ExtrudePlanar(0, 0, 0.05)
                            PoligonoExtrudeFinestra.Rotate(PI * curLocale.Grafica.AngoloRotazione / 180, Vector3D.AxisZ, New Point3D(posX, posY, 0))
                            Dim solidoFinestraVuoto As Solid = PoligonoExtrudeFinestra.ConvertToSolid
                            For r = 0 To xStru.poligoniinterni.Count - 1
                                ' mtrxPt is resized for each inner outline to its point count plus
                                ' one closing slot, and every slot in use is rewritten.
                                ReDim Preserve mtrxPt(xStru.poligoniinterni(r).punti.Length)
                                For i = 0 To xStru.poligoniinterni(r).punti.Length - 1
                                    dx = xStru.poligoniinterni(r).punti(i).X - curLocale.Lunghezza / 2
                                    dy = xStru.poligoniinterni(r).punti(i).Y - curLocale.H / 2
                                    mtrxPt(i) = New Point3D(posX + dx, posY + dy, Altezza)
                                Next
                                mtrxPt(xStru.poligoniinterni(r).punti.Length) = mtrxPt(0).Clone
                                Dim poligonoMeshInterno As Mesh
                                poligonoMeshInterno = Mesh.CreatePlanar(mtrxPt, Mesh.natureType.Smooth)
                                poligonoMeshInterno.ExtrudePlanar(0, 0, 0.05)
                                poligonoMeshInterno.Rotate(PI * curLocale.Grafica.AngoloRotazione / 180, Vector3D.AxisZ, New Point3D(posX, posY, 0))

                                Dim vuotoMeshInterno As Solid = poligonoMeshInterno.ConvertToSolid
                                Dim subtractresult As Solid()
                                subtractresult = Solid.Difference(solidoFinestraVuoto, vuotoMeshInterno, 0)
                                If Not subtractresult Is Nothing Then
                                    solidoFinestraVuoto = subtractresult(0)
                                End If
                            Next

                            If Not solidoFinestraVuoto Is Nothing Then
                                ' The 0.05 slab is lifted by half the slab thickness minus 0.025,
                                ' which centres it in the slab. Example: Spessore 0.3 puts it from
                                ' 0.125 to 0.175 above the outline level, centred on 0.15.
                                solidoFinestraVuoto.Translate(0, 0, CurStruttura.Spessore / 2 - 0.025)


                                entità3d.Add(solidoFinestraVuoto)
                                ' These thin slabs get a fixed RGB color and no EntityData.
                                entità3d(entità3d.Count - 1).Color = Drawing.Color.FromArgb(139, 187, 209)
                                entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            End If

                            ' Flat face of the opening at mid-thickness, colored and tagged with
                            ' the opening itself rather than with the PAVIMENTO.
                            Dim poligonoFince As Mesh
                            poligonoFince = Mesh.CreatePlanar(poligonoLocale, Mesh.natureType.Smooth)

                            Disegna_GetGrafica2(curLocale, Altezza2Grafica)

                            poligonoFince.Selected = curLocale.Grafica.Selezionata
                            poligonoFince.Selectable = curLocale.Grafica.Bloccato = False
                            poligonoFince.ColorMethod = colorMethodType.byEntity
                            poligonoFince.Rotate(PI * curLocale.Grafica.AngoloRotazione / 180, Vector3D.AxisZ, New Point3D(posX, posY, 0))
                            poligonoFince.Translate(0, 0, CurStruttura.Spessore / 2)
                            entità3d.Add(poligonoFince.ConvertToSolid)
                            entità3d(entità3d.Count - 1).EntityData = curLocale
                            entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            entità3d(entità3d.Count - 1).Color = Altezza2Grafica

                            If Nomi Then
                                Dim leaderT2 As New devDept.Eyeshot.Labels.LeaderAndText(((poligonoLocale(1) + poligonoLocale(2)) / 2), curLocale.Codice, fLocale, Drawing.Color.Black, descrizione)
                                leaderT2.Alignment = ContentAlignment.BottomCenter
                            End If
                            '*** aggiunta bar 
                            If pEdificio.Layers.LayerVisibile("PontiTermici_Verticali") AndAlso xStru.haPonteAssociato Then
                                For i = 0 To poligonoLocale.Length - 1
                                    Dim verticalBar As Bar
                                    If i = poligonoLocale.Length - 1 Then
                                        verticalBar = New Bar(poligonoLocale(i), poligonoLocale(0), 0.06, 4)
                                    Else
                                        verticalBar = New Bar(poligonoLocale(i), poligonoLocale(i + 1), 0.06, 4)
                                    End If
                                    verticalBar.Rotate(PI * curLocale.Grafica.AngoloRotazione / 180, Vector3D.AxisZ, New Point3D(posX, posY, 0))
                                    verticalBar.ColorMethod = colorMethodType.byEntity

                                    entità3d.Add(verticalBar)
                                Next
                            End If

                        Next

                        '***** chiusura disegno pavimento

                        Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)

                        ' Altezza2Grafica was overwritten with each opening's color inside the
                        ' loop, so the PAVIMENTO color is fetched again just above. The finished
                        ' solidoCasa, which now has all the holes, is then added.
                        solidoCasa.Selected = CurStruttura.Grafica.Selezionata
                        solidoCasa.Selectable = CurStruttura.Grafica.Bloccato = False
                        entità3d.Add(solidoCasa)
                        entità3d(entità3d.Count - 1).EntityData = CurStruttura
                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d(entità3d.Count - 1).Color = Altezza2Grafica
                        If Nomi Then
                            Dim leaderT As New devDept.Eyeshot.Labels.LeaderAndText(((poligono3D(2) + poligono3D(3)) / 2), CurStruttura.Codice, fLocale, Drawing.Color.Black, descrizione)
                            leaderT.Alignment = ContentAlignment.BottomCenter
                        End If


                    ' SOFFITTO: the 3D outline is extruded down by Spessore. Hosted openings are
                    ' cut from it starting near ultimaQuota, not near Altezza.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOFFITTO

                        If pEdificio.Layers.LayerVisibile("Soffitti") = False Then Exit Select
                        If CurStruttura.Grafica.Punti.Count <= 2 OrElse CurStruttura.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea < 0.01 Then Exit Select

                        Dim poligono3D As List(Of Point3D) = TreD_CreaPoligono3D(CurStruttura, Altezza, pEdificio.Livelli(LivelloCorrenteDB).hPav, pEdificio.Livelli(LivelloCorrenteDB).hSof, pEdificio.Livelli(LivelloCorrenteDB).hNetta, True)
                        If poligono3D.Count <= 2 Then Exit Select


                        Dim solidoCasa As devDept.Eyeshot.Entities.Solid
                        Dim PoligonoMesh As devDept.Eyeshot.Entities.Mesh

                        PoligonoMesh = devDept.Eyeshot.Entities.Mesh.CreatePlanar(poligono3D, devDept.Eyeshot.Entities.Mesh.natureType.Smooth)
                        PoligonoMesh.ExtrudePlanar(0, 0, -CurStruttura.Spessore)

                        solidoCasa = PoligonoMesh.ConvertToSolid

                        '*** gestione clip orizz sup ***** ultimaQuota
                        '*** spessore solaio
                        Dim SpessoreVuoti As Single
                        ' SpessoreVuoti is the part of the slab thickness beyond hSof, and opening
                        ' outlines are placed at ultimaQuota minus it. Example: ultimaQuota 3.0,
                        ' Spessore 0.35 and hSof 0.3 give 0.05 and outlines at 2.95, which are
                        ' then extruded up by the full Spessore.
                        SpessoreVuoti = CurStruttura.Spessore - pEdificio.Livelli(LivelloCorrenteDB).hSof


                        Dim localiAll As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
                        localiAll = pEdificio.Livelli(LivelloCorrenteDB).Strutture.GetFinestre(CurStruttura.GUID, False)


                        For k = 0 To localiAll.Count - 1
                            Dim curLocale As TERMOLOG.Archivi.ElementiGrafici.Struttura = localiAll(k)

                            Dim posX As Single = curLocale.Grafica.Punti(0).X
                            Dim posY As Single = curLocale.Grafica.Punti(0).Y
                            Dim curCos As Single = Math.Cos(PI * curLocale.Grafica.AngoloRotazione / 180)
                            Dim curSin As Single = Math.Sin(PI * curLocale.Grafica.AngoloRotazione / 180)
                            Dim finestraH As Single = curLocale.H / 2
                            If finestraH = 0 Then finestraH = 0.01


                            Dim chiavestru As String
                            chiavestru = "2|" & curLocale.idDb.ToString


                            If Not progettoCorrente.IstanzaProprieta.DizionarioStrutture.ContainsKey(chiavestru) Then Continue For
                            Dim xStru = progettoCorrente.IstanzaProprieta.DizionarioStrutture(chiavestru)

                            Dim dx As Single
                            Dim dy As Single
                            Dim PoligonoExtrudeFinestra As Mesh
                            Dim mtrxPt() As Point3D = Nothing

                            ReDim Preserve poligonoLocale(xStru.poligonoesterno.punti.Length)
                            finestraH += curLocale.H

                            Dim BaseLocale As New WW.Math.Geometry.Polygon2D
                            Dim BaseCentro As Point3D
                            ' Outline points are centred on the placement point as in PAVIMENTO
                            ' and collected into BaseLocale. Its centroid, at z 0, is the pivot
                            ' for every rotation of this opening.
                            For i = 0 To xStru.poligonoesterno.punti.Length - 1
                                dx = xStru.poligonoesterno.punti(i).X - curLocale.Lunghezza / 2
                                dy = xStru.poligonoesterno.punti(i).Y - curLocale.H / 2
                                poligonoLocale(i) = New Point3D(posX + dx, posY + dy, ultimaQuota - SpessoreVuoti)
                                BaseLocale.Add(New WW.Math.Point2D(poligonoLocale(i).X, poligonoLocale(i).Y))
                            Next
                            BaseCentro = New Point3D(BaseLocale.GetCentroid.Value.X, BaseLocale.GetCentroid.Value.Y, 0)
                            poligonoLocale(xStru.poligonoesterno.punti.Length) = poligonoLocale(0).Clone

                            PoligonoExtrudeFinestra = Mesh.CreatePlanar(poligonoLocale, Mesh.natureType.Smooth)

                            ' Unlike PAVIMENTO, the outline is rotated about the centroid before
                            ' being extruded, and every part of the opening pivots on the centroid
                            ' instead of on the placement point.
                            PoligonoExtrudeFinestra.Rotate(PI * curLocale.Grafica.AngoloRotazione / 180, Vector3D.AxisZ, BaseCentro)

                            ' ********************
                            PoligonoExtrudeFinestra.ExtrudePlanar(0, 0, CurStruttura.Spessore)
                            ' ********************
                            Dim vSolido As Solid = PoligonoExtrudeFinestra.ConvertToSolid
                            Dim VS() As Solid
                            VS = Solid.Difference(solidoCasa, vSolido, 0)
                            If Not VS Is Nothing Then
                                solidoCasa = VS(0)


                                ' Solido casa è già stato disegnato una riga più in basso 
                                ' per il problema del 3d sfalsato
                                solidoCasa.Selected = CurStruttura.Grafica.Selezionata
                                solidoCasa.Selectable = CurStruttura.Grafica.Bloccato = False
                                solidoCasa.ColorMethod = colorMethodType.byEntity
                                Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)
                                solidoCasa.Color = Altezza2Grafica
                            End If

                            Dim PoligonoExtrudeFinestraTranslate As Mesh

                            PoligonoExtrudeFinestraTranslate = Mesh.CreatePlanar(poligonoLocale, Mesh.natureType.Smooth)
                            PoligonoExtrudeFinestraTranslate.ExtrudePlanar(0, 0, 0.05)
                            PoligonoExtrudeFinestraTranslate.Rotate(PI * curLocale.Grafica.AngoloRotazione / 180, Vector3D.AxisZ, BaseCentro)
                            Dim solidoFinestraVuoto As Solid = PoligonoExtrudeFinestraTranslate.ConvertToSolid

                            ' Inner outlines are cut from the thin slab as in PAVIMENTO, using the
                            ' centroid as pivot.
                            For r = 0 To xStru.poligoniinterni.Count - 1
                                ReDim Preserve mtrxPt(xStru.poligoniinterni(r).punti.Length)
                                For i = 0 To xStru.poligoniinterni(r).punti.Length - 1
                                    dx = xStru.poligoniinterni(r).punti(i).X - curLocale.Lunghezza / 2
                                    dy = xStru.poligoniinterni(r).punti(i).Y - curLocale.H / 2
                                    mtrxPt(i) = New Point3D(posX + dx, posY + dy, ultimaQuota - SpessoreVuoti)
                                Next
                                mtrxPt(xStru.poligoniinterni(r).punti.Length) = mtrxPt(0).Clone
                                Dim poligonoMeshInterno As Mesh
                                poligonoMeshInterno = Mesh.CreatePlanar(mtrxPt, Mesh.natureType.Smooth)
                                poligonoMeshInterno.Rotate(PI * curLocale.Grafica.AngoloRotazione / 180, Vector3D.AxisZ, BaseCentro)
                                poligonoMeshInterno.ExtrudePlanar(0, 0, 0.05)
                                Dim vuotoMeshInterno As Solid = poligonoMeshInterno.ConvertToSolid
                                Dim subtractresult As Solid()
                                subtractresult = Solid.Difference(solidoFinestraVuoto, vuotoMeshInterno, 0)
                                If Not subtractresult Is Nothing Then
                                    solidoFinestraVuoto = subtractresult(0)
                                End If
                            Next

                            If Not solidoFinestraVuoto Is Nothing Then
                                ' The thin slab is centred in the slab thickness: it is lifted by
                                ' Spessore / 2 - 0.025 from the outline level.
                                solidoFinestraVuoto.Translate(0, 0, CurStruttura.Spessore / 2 - 0.025)
                                entità3d.Add(solidoFinestraVuoto)
                                entità3d(entità3d.Count - 1).Color = Drawing.Color.FromArgb(139, 187, 209)
                                entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            End If

                            Dim poligonoFinestra As Mesh
                            poligonoFinestra = Mesh.CreatePlanar(poligonoLocale, Mesh.natureType.Smooth)

                            Disegna_GetGrafica2(curLocale, Altezza2Grafica)

                            poligonoFinestra.Selected = curLocale.Grafica.Selezionata
                            poligonoFinestra.Selectable = curLocale.Grafica.Bloccato = False
                            poligonoFinestra.ColorMethod = colorMethodType.byEntity
                            poligonoFinestra.Rotate(PI * curLocale.Grafica.AngoloRotazione / 180, Vector3D.AxisZ, BaseCentro)

                            ' Face of the opening lifted by half the slab thickness and tagged
                            ' with the opening.
                            poligonoFinestra.Translate(0, 0, CurStruttura.Spessore / 2)

                            entità3d.Add(poligonoFinestra.ConvertToSolid)
                            entità3d(entità3d.Count - 1).EntityData = curLocale
                            entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            entità3d(entità3d.Count - 1).Color = Altezza2Grafica

                            If Nomi Then
                                Dim leaderT2 As New devDept.Eyeshot.Labels.LeaderAndText(((poligonoLocale(1) + poligonoLocale(2)) / 2), curLocale.Codice, fLocale, Drawing.Color.Black, descrizione)
                                leaderT2.Alignment = ContentAlignment.BottomCenter
                            End If

                            '*** aggiunta bar 
                            If pEdificio.Layers.LayerVisibile("PontiTermici_Verticali") AndAlso xStru.haPonteAssociato Then
                                ' Edges run from each point to the next, and the closing copy
                                ' makes the last edge return to the start. Cloned points keep each
                                ' bar off the outline's own Point3D objects. The bars get the same
                                ' half-thickness lift and centroid rotation as the face.
                                For i = 0 To poligonoLocale.Length - 2
                                    Dim verticalBar As New Bar(poligonoLocale(i).Clone, poligonoLocale(i + 1).Clone, 0.06, 4)
                                    verticalBar.Translate(0, 0, CurStruttura.Spessore / 2)
                                    verticalBar.Rotate(PI * curLocale.Grafica.AngoloRotazione / 180, Vector3D.AxisZ, BaseCentro)
                                    verticalBar.ColorMethod = colorMethodType.byEntity
                                    entità3d.Add(verticalBar)
                                Next
                            End If

                        Next
                        Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)

                        ' The SOFFITTO color was fetched again just above, after the opening loop
                        ' overwrote Altezza2Grafica, and the holed solid is added last.
                        solidoCasa.Selected = CurStruttura.Grafica.Selezionata
                        solidoCasa.Selectable = CurStruttura.Grafica.Bloccato = False
                        entità3d.Add(solidoCasa)

                        entità3d(entità3d.Count - 1).EntityData = CurStruttura
                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d(entità3d.Count - 1).Color = Altezza2Grafica
                        If Nomi Then
                            Dim leaderT As New devDept.Eyeshot.Labels.LeaderAndText(((poligono3D(2) + poligono3D(3)) / 2), CurStruttura.Codice, fLocale, Drawing.Color.Black, descrizione)
                            leaderT.Alignment = ContentAlignment.BottomCenter
                        End If


                    ' COPERTURE: the 3D outline from TreD_CreaPoligono3D2 is extruded down by
                    ' Spessore. When the Finestre layer is visible, openings are projected onto
                    ' the plane of its first three points and cut from it.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURE
                        '*************************  disegno disperdente orizzontale

                        If pEdificio.Layers.LayerVisibile("Coperture") = False Then Exit Select

                        Dim poligono3D As List(Of Point3D) = TreD_CreaPoligono3D2(CurStruttura, Altezza, pEdificio.Livelli(LivelloCorrenteDB).hPav, pEdificio.Livelli(LivelloCorrenteDB).hSof, pEdificio.Livelli(LivelloCorrenteDB).hNetta, True)

                        If poligono3D.Count <= 2 Then Exit Select

                        Dim PoligonoMesh As devDept.Eyeshot.Entities.Mesh = devDept.Eyeshot.Entities.Mesh.CreatePlanar(poligono3D, devDept.Eyeshot.Entities.Mesh.natureType.MulticolorSmooth)
                        PoligonoMesh.ExtrudePlanar(0, 0, -CurStruttura.Spessore)
                        PoligonoMesh.Selected = CurStruttura.Grafica.Selezionata
                        PoligonoMesh.Selectable = CurStruttura.Grafica.Bloccato = False

                        Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)

                        Dim poligonoSolid As devDept.Eyeshot.Entities.Solid = PoligonoMesh.ConvertToSolid

                        If poligonoSolid Is Nothing = False Then

                            Dim pointA As Point3D = poligono3D(0)
                            Dim pointB As Point3D = poligono3D(1)
                            Dim pointC As Point3D = poligono3D(2)

                            ' Plane through the first three outline points. Its equation gives the
                            ' height on the surface for each opening point.
                            Dim poilignoplane As New Plane(pointA, pointB, pointC)


                            '*** gestione clip orizz sup ***** ultimaQuota
                            '*** spessore solaio
                            Dim SpessoreVuoti As Single
                            SpessoreVuoti = CurStruttura.Spessore - pEdificio.Livelli(LivelloCorrenteDB).hSof


                            Dim localiAll As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
                            localiAll = pEdificio.Livelli(LivelloCorrenteDB).Strutture.GetFinestre(CurStruttura.GUID, False)

                            ' Openings are processed only when the Finestre layer is visible;
                            ' otherwise the surface keeps no holes.
                            If pEdificio.Layers.LayerVisibile("Finestre") Then
                                For k = 0 To localiAll.Count - 1
                                    Dim curLocale As TERMOLOG.Archivi.ElementiGrafici.Struttura = localiAll(k)

                                    Dim posX As Single = curLocale.Grafica.Punti(0).X
                                    Dim posY As Single = curLocale.Grafica.Punti(0).Y
                                    Dim chiavestru As String
                                    chiavestru = "2|" & curLocale.idDb.ToString


                                    If Not progettoCorrente.IstanzaProprieta.DizionarioStrutture.ContainsKey(chiavestru) Then Continue For
                                    Dim xStru = progettoCorrente.IstanzaProprieta.DizionarioStrutture(chiavestru)


                                    ReDim Preserve poligonoLocale(xStru.poligonoesterno.punti.Length)
                                    Dim BaseLocale As New WW.Math.Geometry.Polygon2D
                                    For i = 0 To xStru.poligonoesterno.punti.Length - 1
                                        Dim dx As Single
                                        Dim dy As Single

                                        dx = xStru.poligonoesterno.punti(i).X - curLocale.Lunghezza / 2
                                        dy = xStru.poligonoesterno.punti(i).Y - curLocale.H / 2
                                        ' Each centred offset is turned by TreD_ruotaPunto with
                                        ' angle 90 - AngoloRotazione about (0,0) before being
                                        ' added to the placement point.
                                        TreD_ruotaPunto(0, 0, dx, dy, 90 - curLocale.Grafica.AngoloRotazione)

                                        Dim zz As Single
                                        ' Solving a x + b y + c z + d = 0 for z gives z = -(d + a
                                        ' x + b y) / c, using the plane's equation coefficients,
                                        ' so every outline point lies on the surface.
                                        zz = -(poilignoplane.Equation.D + poilignoplane.Equation.X * (posX + dx) + poilignoplane.Equation.Y * (posY + dy)) / poilignoplane.Equation.Z


                                        poligonoLocale(i) = New Point3D(posX + dx, posY + dy, zz)
                                        BaseLocale.Add(New WW.Math.Point2D(poligonoLocale(i).X, poligonoLocale(i).Y))
                                    Next
                                    poligonoLocale(xStru.poligonoesterno.punti.Length) = poligonoLocale(0).Clone

                                    PoligonoMesh = devDept.Eyeshot.Entities.Mesh.CreatePlanar(poligonoLocale, devDept.Eyeshot.Entities.Mesh.natureType.MulticolorPlain)
                                    ' Cutting prism extruded down by Spessore from the surface.
                                    ' When Difference returns a result, its first solid replaces
                                    ' the COPERTURE solid.
                                    PoligonoMesh.ExtrudePlanar(0, 0, -CurStruttura.Spessore)
                                    Dim vSolido As Solid = PoligonoMesh.ConvertToSolid
                                    Dim VS() As Solid

                                    VS = Solid.Difference(poligonoSolid, vSolido, 0)
                                    If Not VS Is Nothing Then
                                        poligonoSolid = VS(0)
                                    End If
                                    ' ********************
                                    Dim PoligonoExtrudeFinestra = Mesh.CreatePlanar(poligonoLocale, Mesh.natureType.MulticolorPlain)
                                    PoligonoExtrudeFinestra.ExtrudePlanar(0, 0, 0.05)
                                    Dim solidoFinestraVuoto As Solid = PoligonoExtrudeFinestra.ConvertToSolid
                                    For r = 0 To xStru.poligoniinterni.Count - 1
                                        Dim mtrxPt2() As Point3D = Nothing
                                        ReDim Preserve mtrxPt2(xStru.poligoniinterni(r).punti.Length)
                                        ' Inner outline points are computed from last to first but
                                        ' stored at their own index, so their order is kept. Each
                                        ' starts 0.01 below the surface and is extruded 0.07,
                                        ' covering the 0.05 slab with 0.01 to spare on both faces,
                                        ' so the subtraction never works on coincident faces.
                                        For i = xStru.poligoniinterni(r).punti.Length - 1 To 0 Step -1
                                            Dim dx As Single
                                            Dim dy As Single

                                            dx = xStru.poligoniinterni(r).punti(i).X - curLocale.Lunghezza / 2
                                            dy = xStru.poligoniinterni(r).punti(i).Y - curLocale.H / 2

                                            TreD_ruotaPunto(0, 0, dx, dy, 90 - curLocale.Grafica.AngoloRotazione)

                                            Dim zz As Single
                                            zz = -(poilignoplane.Equation.D + poilignoplane.Equation.X * (posX + dx) + poilignoplane.Equation.Y * (posY + dy)) / poilignoplane.Equation.Z
                                            mtrxPt2(i) = New Point3D(posX + dx, posY + dy, zz - 0.01)
                                        Next
                                        mtrxPt2(xStru.poligoniinterni(r).punti.Length) = mtrxPt2(0).Clone
                                        Dim poligonoMeshInterno As Mesh
                                        poligonoMeshInterno = Mesh.CreatePlanar(mtrxPt2, Mesh.natureType.MulticolorPlain)
                                        poligonoMeshInterno.ExtrudePlanar(0, 0, 0.07)

                                        Dim vuotoMeshInterno As Solid = poligonoMeshInterno.ConvertToSolid
                                        Dim subtractresult As Solid()
                                        subtractresult = Solid.Difference(solidoFinestraVuoto, vuotoMeshInterno, 0)
                                        If Not subtractresult Is Nothing Then
                                            solidoFinestraVuoto = subtractresult(0)
                                        Else
                                            ' When the subtraction returns Nothing, the inner
                                            ' prism itself is added to the scene.
                                            entità3d.Add(vuotoMeshInterno)
                                        End If
                                    Next

                                    If Not solidoFinestraVuoto Is Nothing Then
                                        ' Lowered by half of Spessore + 0.05: a slab spanning 0 to
                                        ' 0.05 then spans -(Spessore + 0.05)/2 to -(Spessore -
                                        ' 0.05)/2, centred at -Spessore / 2. Example: Spessore
                                        ' 0.25 gives -0.15 to -0.10.
                                        solidoFinestraVuoto.Translate(0, 0, -(CurStruttura.Spessore + 0.05) / 2.0)

                                        entità3d.Add(solidoFinestraVuoto)
                                        entità3d(entità3d.Count - 1).Color = Drawing.Color.FromArgb(139, 187, 209)
                                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                    End If


                                    Dim poligonoFinestra As Mesh
                                    poligonoFinestra = Mesh.CreatePlanar(poligonoLocale, Mesh.natureType.Smooth)

                                    Disegna_GetGrafica2(curLocale, Altezza2Grafica)

                                    poligonoFinestra.Selected = curLocale.Grafica.Selezionata
                                    poligonoFinestra.Selectable = curLocale.Grafica.Bloccato = False
                                    poligonoFinestra.ColorMethod = colorMethodType.byEntity

                                    ' Face of the opening moved to the middle of the thickness and
                                    ' later colored transparent, still tagged with the opening.
                                    poligonoFinestra.Translate(0, 0, -CurStruttura.Spessore / 2)


                                    entità3d.Add(poligonoFinestra.ConvertToSolid)
                                    entità3d(entità3d.Count - 1).EntityData = curLocale
                                    entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                    entità3d(entità3d.Count - 1).Color = Drawing.Color.Transparent

                                    If Nomi Then
                                        Dim leaderT2 As New devDept.Eyeshot.Labels.LeaderAndText(((poligonoLocale(1) + poligonoLocale(2)) / 2), curLocale.Codice, fLocale, Drawing.Color.Black, descrizione)
                                        leaderT2.Alignment = ContentAlignment.BottomCenter
                                        ' In this case the label is also added to the active
                                        ' viewport's Labels collection.
                                        Viewport1.ActiveViewport.Labels.Add(leaderT2)
                                    End If
                                    '*** aggiunta bar 
                                    If pEdificio.Layers.LayerVisibile("PontiTermici_Verticali") AndAlso xStru.haPonteAssociato Then
                                        For i = 0 To poligonoLocale.Length - 2
                                            Dim verticalBar As New Bar(poligonoLocale(i).Clone, poligonoLocale(i + 1).Clone, 0.06, 4)
                                            ' Bars are raised by the full Spessore and added as
                                            ' clones.
                                            verticalBar.Translate(0, 0, CurStruttura.Spessore)
                                            verticalBar.ColorMethod = colorMethodType.byEntity
                                            entità3d.Add(CType(verticalBar.Clone, Entity))
                                        Next
                                    End If
                                Next
                            End If
                            ' Color fetched again after the opening loop, then the holed COPERTURE
                            ' solid is added last.
                            Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)
                            entità3d.Add(poligonoSolid)
                            entità3d(entità3d.Count - 1).EntityData = CurStruttura
                            entità3d(entità3d.Count - 1).Color = Altezza2Grafica

                            entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity

                            If Nomi Then
                                Dim leaderT As New devDept.Eyeshot.Labels.LeaderAndText(((poligono3D(2) + poligono3D(3)) / 2), CurStruttura.Codice, fLocale, Drawing.Color.Black, descrizione)
                                leaderT.Alignment = ContentAlignment.BottomCenter
                                Viewport1.ActiveViewport.Labels.Add(leaderT)
                            End If

                        End If


                    ' COPERTURA_INCLINATA: the 3D outline extruded down by Spessore, with no
                    ' openings.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA_INCLINATA
                        '************** disperdente inclinato 

                        If pEdificio.Layers.LayerVisibile("Coperture") = False Then
                            Exit Select
                        End If

                        Dim poligono3D As List(Of Point3D) = TreD_CreaPoligono3D2(CurStruttura, Altezza, pEdificio.Livelli(LivelloCorrenteDB).hPav, pEdificio.Livelli(LivelloCorrenteDB).hSof, pEdificio.Livelli(LivelloCorrenteDB).hNetta, True)
                        ' A zero or negative Spessore is replaced by 0.05 on the structure itself,
                        ' so the stored value changes, before the extrusion.
                        If CurStruttura.Spessore <= 0 Then CurStruttura.Spessore = 0.05


                        Dim PoligonoMesh As devDept.Eyeshot.Entities.Mesh = devDept.Eyeshot.Entities.Mesh.CreatePlanar(poligono3D, devDept.Eyeshot.Entities.Mesh.natureType.Smooth)
                        PoligonoMesh.ExtrudePlanar(0, 0, -CurStruttura.Spessore)
                        PoligonoMesh.Selected = CurStruttura.Grafica.Selezionata
                        PoligonoMesh.Selectable = CurStruttura.Grafica.Bloccato = False

                        Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)


                        entità3d.Add(PoligonoMesh.ConvertToSolid)
                        entità3d(entità3d.Count - 1).EntityData = CurStruttura
                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                        entità3d(entità3d.Count - 1).Color = Altezza2Grafica


                        If Nomi Then
                            Dim leaderT As New devDept.Eyeshot.Labels.LeaderAndText(((poligono3D(2) + poligono3D(3)) / 2), CurStruttura.Codice, fLocale, Drawing.Color.Black, descrizione)
                            leaderT.Alignment = ContentAlignment.BottomCenter
                        End If


                    ' MURO: a solid shaped from crests, an IFC outline or the plan footprint, then
                    ' cut by each hosted FINESTRA and PORTA. Thin slabs, faces, Cassonetto blocks
                    ' and edge bars are added as separate entities.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO
                        '*************************  disegno disperdente verticale
                        If Me.pEdificio.Layers.LayerVisibile("Pareti") = False Then Exit Select

                        ' Same temporary lift of Altezza as in AGGETTANTEV, undone at the end of
                        ' the case.
                        differenzaS = pEdificio.Livelli(LivelloCorrenteDB).hPav - HPavCorrente
                        Altezza = Altezza + differenzaS

                        'base della parete

                        Dim poligono3D As List(Of Point3D) = New List(Of Point3D)
                        Dim p1, p2, p3, p4 As WW.Math.Point2D
                        CurStruttura.GetVertex(p1, p2, p3, p4)

                        ' Axis from the midpoint of the p1-p4 end to the midpoint of the p2-p3
                        ' end. X1, Y1 is also the origin from which opening positions are
                        ' measured.
                        X1 = (p1.X + p4.X) / 2
                        Y1 = (p1.Y + p4.Y) / 2
                        X2 = (p2.X + p3.X) / 2
                        Y2 = (p2.Y + p3.Y) / 2
                        Lunghezza = Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2)


                        Dim VnB As Vector3D
                        Dim VnA As Vector3D
                        Dim VnC As Vector3D
                        ' An exception inside this Try is discarded by the empty Catch. The
                        ' opening step below runs only when SPoligono is not Nothing.
                        Try

                            VnA = New Vector3D(X2 - X1, Y2 - Y1, 0)
                            VnA.Normalize()
                            VnC = New Vector3D(0, 0, 1)

                            ' VnA crossed with Z gives the horizontal normal on the right of the
                            ' axis; for example, an axis along +X gives (0,-1,0).
                            VnB = Vector3D.Cross(VnA, VnC)
                            VnB.Normalize()

                            ' Crest outline in the vertical plane through p1 and p2. It runs along
                            ' the base through each crest X, up to H2 at p2, back over the crests
                            ' at heights Creste(i).Y with positions Lunghezza - X, and up to H1 at
                            ' p1. It is extruded sideways by Spessore along VnB.
                            If CurStruttura.Creste.Count > 0 Then
                                'elaborazione poligono copertura con creste semplificata
                                poligono3D.Add(New Point3D(p1.X, p1.Y, Altezza))
                                For i As Integer = 0 To CurStruttura.Creste.Count - 1
                                    poligono3D.Add(New Point3D(p1.X + CurStruttura.Creste(i).X * VnA.X, p1.Y + CurStruttura.Creste(i).X * VnA.Y, Altezza))
                                Next
                                poligono3D.Add(New Point3D(p2.X, p2.Y, Altezza))
                                poligono3D.Add(New Point3D(p2.X, p2.Y, CurStruttura.H2 + Altezza))
                                For i As Integer = CurStruttura.Creste.Count - 1 To 0 Step -1
                                    poligono3D.Add(New Point3D(p1.X + (Lunghezza - CurStruttura.Creste(i).X) * VnA.X, p1.Y + (Lunghezza - CurStruttura.Creste(i).X) * VnA.Y, CurStruttura.Creste(i).Y + Altezza))
                                Next
                                poligono3D.Add(New Point3D(p1.X, p1.Y, CurStruttura.H1 + Altezza))

                                SPoligono = Tred_GetSolido(poligono3D.ToArray, VnB * CurStruttura.Spessore, 0)

                            ElseIf CurStruttura.Grafica.PoligonoIFC IsNot Nothing AndAlso CurStruttura.Grafica.PoligonoIFC.Count > 0 Then
                                Altezza = Single.MaxValue
                                For i As Integer = 0 To CurStruttura.Grafica.PoligonoIFC.Count - 1
                                    poligono3D.Add(New Point3D(CurStruttura.Grafica.PoligonoIFC(i).X, CurStruttura.Grafica.PoligonoIFC(i).Y, CurStruttura.Grafica.PoligonoIFC(i).Z))
                                    Altezza = Min(Altezza, CurStruttura.Grafica.PoligonoIFC(i).Z)
                                Next
                                If Altezza = Single.MaxValue Then Altezza = 0 'default
                                If CurStruttura.Allineamento = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.CentroInverso Then VnB.Negate()
                                SPoligono = Tred_GetSolido(poligono3D.ToArray, VnB * CurStruttura.Spessore, 0)

                            Else
                                ' Plan footprint at Altezza, extruded up.
                                For i As Integer = 0 To CurStruttura.Grafica.Polig.Count - 1
                                    Dim puntolocale As System.Drawing.PointF = CurStruttura.Grafica.Polig(i)
                                    poligono3D.Add(New Point3D(puntolocale.X, puntolocale.Y, Altezza))
                                Next

                                ' When the end heights differ by more than 0.01, the top is cut by
                                ' the sloped plane built as in PARAPETTO. Otherwise the solid is
                                ' simply H1 high.
                                If Abs(CurStruttura.H1 - CurStruttura.H2) > 0.01 Then
                                    SPoligono = Tred_GetSolido(poligono3D.ToArray, VnC * Math.Max(CurStruttura.H1, CurStruttura.H2), 0)
                                    PhiPP3D = Math.Atan((CurStruttura.H1 - CurStruttura.H2) / Lunghezza)
                                    Dim ipot As Single = Math.Sqrt(Lunghezza ^ 2 + (CurStruttura.H2 - CurStruttura.H1) ^ 2)
                                    NormPP3D = New Vector3D(ipot * Math.Sin(PhiPP3D) * (X2 - X1) / Lunghezza, ipot * Math.Sin(PhiPP3D) * (Y2 - Y1) / Lunghezza, ipot * Math.Cos(PhiPP3D))
                                    PianoP3D = New Plane(New Point3D(p2.X, p2.Y, Altezza + CurStruttura.H2), NormPP3D)

                                    ' A FaceIntersection result triggers one retry with the plane
                                    ' raised by 0.001.
                                    If SPoligono.CutBy(PianoP3D) = devDept.Eyeshot.booleanFailureType.FaceIntersection Then
                                        PianoP3D.Translate(0, 0, 0.001)
                                        SPoligono.CutBy(PianoP3D)
                                    End If

                                Else
                                    SPoligono = Tred_GetSolido(poligono3D.ToArray, VnC * CurStruttura.H1, 0)
                                End If
                            End If

                            '*******************************************************************
                            '***** faccio il foro del muro dipende da quanto e  alto il foro 
                            '*******************************************************************

                            If SPoligono Is Nothing = False Then
                                SPoligono.Selected = CurStruttura.Grafica.Selezionata
                                SPoligono.Selectable = CurStruttura.Grafica.Bloccato = False
                                SPoligono.ColorMethod = colorMethodType.byEntity
                                SPoligono.LineWeight = 0.1
                                SPoligono.LineWeightMethod = colorMethodType.byEntity
                                Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)
                                SPoligono.Color = Altezza2Grafica
                            End If


                        Catch

                        End Try



                        If SPoligono Is Nothing = False Then

                            Dim localiAll As List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
                            localiAll = pEdificio.Livelli(LivelloCorrenteDB).Strutture.GetFinestre(CurStruttura.GUID, False)

                            For k = 0 To localiAll.Count - 1
                                Dim CurLocale As TERMOLOG.Archivi.ElementiGrafici.Struttura = localiAll(k)
                                ' FINESTRA and PORTA openings are skipped when their layer is
                                ' hidden, and so is any opening with Lunghezza <= 0 or H = 0.
                                If (CurLocale.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA AndAlso pEdificio.Layers.LayerVisibile("Finestre") = False) _
                                 OrElse (CurLocale.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PORTA AndAlso pEdificio.Layers.LayerVisibile("Porte") = False) Then
                                    Continue For
                                End If
                                If CurLocale.Lunghezza <= 0 Or CurLocale.H = 0 Then Continue For
                                Dim xFin As Single
                                Dim yFin As Single
                                ' xFin, yFin is the direction along the MURO (Versore_Dx,
                                ' Versore_Dy). Opening positions are distances from X1, Y1 along
                                ' it.
                                xFin = CurStruttura.Versore_Dx
                                yFin = CurStruttura.Versore_Dy
                                Dim dx1 As Single
                                Dim dx2 As Single
                                Dim dy1 As Single

                                ' DistanzadaP1 is the centre of the opening along the axis: dx1 is
                                ' its start and dx2 its end, 0.01 short. A start or sill height of
                                ' exactly 0 is nudged to 0.01. Example: DistanzadaP1 2.0 and
                                ' Lunghezza 1.2 give dx1 1.4 and dx2 2.59.
                                dx1 = CurLocale.DistanzadaP1 - CurLocale.Lunghezza / 2
                                If dx1 = 0 Then dx1 = 0.01
                                dy1 = CurLocale.HDaTerra
                                '*** ribassati da terra 
                                If dy1 = 0 Then dy1 = 0.01
                                dx2 = dx1 + CurLocale.Lunghezza - 0.01
                                Dim yVersoEsterno As WW.Math.Vector2D = CurStruttura.VersoreEsterno
                                Dim chiavestru As String
                                chiavestru = "2|" & CurLocale.idDb.ToString

                                ' PORTA openings, and openings with no stored outline, are cut as
                                ' plain rectangles. The others get the outline-based treatment in
                                ' the Else branch.
                                If CurLocale.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PORTA OrElse progettoCorrente.IstanzaProprieta.DizionarioStrutture.ContainsKey(chiavestru) = False Then

                                    ' Rectangle listed as start-bottom, start-top, end-top,
                                    ' end-bottom and back to start-bottom.
                                    ReDim Preserve poligonoLocale(4)

                                    poligonoLocale(4) = New Point3D(X1 + dx1 * xFin, Y1 + dx1 * yFin, Altezza + dy1)
                                    poligonoLocale(3) = New Point3D(X1 + dx2 * xFin, Y1 + dx2 * yFin, Altezza + dy1)
                                    poligonoLocale(2) = New Point3D(X1 + dx2 * xFin, Y1 + dx2 * yFin, Altezza + dy1 + CurLocale.H)
                                    poligonoLocale(1) = New Point3D(X1 + dx1 * xFin, Y1 + dx1 * yFin, Altezza + dy1 + CurLocale.H)
                                    poligonoLocale(0) = New Point3D(X1 + dx1 * xFin, Y1 + dx1 * yFin, Altezza + dy1)

                                    Dim PoligonoExtrudePlanar = Mesh.CreatePlanar(poligonoLocale, Mesh.natureType.Smooth)
                                    ' The face is shifted half of Spessore + 0.05 to one side and
                                    ' extruded Spessore + 0.05 back across, so the prism spans
                                    ' that length centred on the axis. Example: Spessore 0.3 gives
                                    ' a prism from -0.175 to 0.175 around the axis.
                                    PoligonoExtrudePlanar.Translate(yFin * (CurStruttura.Spessore + 0.05) / 2, -(xFin * (CurStruttura.Spessore + 0.05) / 2), 0)


                                    Dim PoligonoExtrudePlanar_vettoreZ As New Vector3D(-yFin * (CurStruttura.Spessore + 0.05), xFin * (CurStruttura.Spessore + 0.05), 0)

                                    PoligonoExtrudePlanar.ExtrudePlanar(PoligonoExtrudePlanar_vettoreZ)
                                    If CurLocale.Lunghezza > 0 Then
                                        Dim vSolido As Solid = PoligonoExtrudePlanar.ConvertToSolid
                                        Dim VS() As Solid
                                        VS = Solid.Difference(SPoligono, vSolido, 0)
                                        If Not VS Is Nothing Then
                                            SPoligono = VS(0)
                                        End If
                                    End If

                                Else


                                    ' Outline-based opening: the stored outline (cls) is placed in
                                    ' the plane of the MURO and cut through like the plain
                                    ' rectangle.
                                    If progettoCorrente.IstanzaProprieta.DizionarioStrutture.ContainsKey(chiavestru) = True Then

                                        Dim cls As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
                                        cls = progettoCorrente.IstanzaProprieta.DizionarioStrutture(chiavestru)

                                        Dim dx As Single
                                        Dim dy As Single


                                        If cls.PrimoGeo.SpessInf = 0 Then cls.PrimoGeo.SpessInf = 0.01
                                        If cls.PrimoGeo.SpessSup = 0 Then cls.PrimoGeo.SpessSup = 0.01
                                        If cls.PrimoGeo.SpessLatDestro = 0 Then cls.PrimoGeo.SpessLatDestro = 0.01
                                        If cls.PrimoGeo.SpessLatSinistro = 0 Then cls.PrimoGeo.SpessLatSinistro = 0.01

                                        ReDim Preserve poligonoLocale(cls.poligonoesterno.punti.Length)


                                        ' dy1 now holds the top of the opening. Outline Y values
                                        ' are measured downward from there, and outline X values
                                        ' along the axis from the opening's start. Example:
                                        ' HDaTerra 0.9 and H 1.4 put the top at Altezza + 2.3, and
                                        ' an outline point with Y 1.4 lands at Altezza + 0.9.
                                        dy1 += CurLocale.H
                                        For i = 0 To cls.poligonoesterno.punti.Length - 1
                                            dx = (CurLocale.DistanzadaP1 - CurLocale.Lunghezza / 2 + cls.poligonoesterno.punti(i).X) * xFin
                                            dy = (CurLocale.DistanzadaP1 - CurLocale.Lunghezza / 2 + cls.poligonoesterno.punti(i).X) * yFin

                                            poligonoLocale(i) = New Point3D(X1 + dx, Y1 + dy, Altezza + dy1 - cls.poligonoesterno.punti(i).Y)
                                        Next
                                        poligonoLocale(cls.poligonoesterno.punti.Length) = poligonoLocale(0).Clone

                                        Dim PoligonoExtrudePlanar As Mesh

                                        PoligonoExtrudePlanar = Mesh.CreatePlanar(poligonoLocale, Mesh.natureType.Smooth)

                                        PoligonoExtrudePlanar.Translate(yFin * (CurStruttura.Spessore + 0.05) / 2, -(xFin * (CurStruttura.Spessore + 0.05) / 2), 0)
                                        '***** correzione copertura inclinata  
                                        Dim PoligonoExtrudePlanar_vettoreZ As New Vector3D(-yFin * (CurStruttura.Spessore + 0.05), xFin * (CurStruttura.Spessore + 0.05), 0)
                                        PoligonoExtrudePlanar.ExtrudePlanar(PoligonoExtrudePlanar_vettoreZ)
                                        ' The cut is applied only when Difference returns a
                                        ' result; its first solid becomes the MURO solid.
                                        If Solid.Difference(SPoligono, PoligonoExtrudePlanar.ConvertToSolid, 0) Is Nothing = False Then

                                            SPoligono = Solid.Difference(SPoligono, PoligonoExtrudePlanar.ConvertToSolid, 0)(0)
                                        End If

                                        ' Inner outlines go into a jagged array, each with a
                                        ' closing copy of its first point. Empty ones are left
                                        ' unfilled.
                                        Dim poligonoLocaleInterna(cls.poligoniinterni.Count - 1)() As Point3D
                                        For i = 0 To cls.poligoniinterni.Count - 1
                                            If cls.poligoniinterni(i).punti.Length = 0 Then
                                                Continue For
                                            End If
                                            ReDim Preserve poligonoLocaleInterna(i)(cls.poligoniinterni(i).punti.Length)
                                            For j = 0 To cls.poligoniinterni(i).punti.Length - 1
                                                dx = (CurLocale.DistanzadaP1 - CurLocale.Lunghezza / 2 + cls.poligoniinterni(i).punti(j).X) * xFin
                                                dy = (CurLocale.DistanzadaP1 - CurLocale.Lunghezza / 2 + cls.poligoniinterni(i).punti(j).X) * yFin
                                                poligonoLocaleInterna(i)(j) = New Point3D(X1 + dx, Y1 + dy, Altezza + dy1 - cls.poligoniinterni(i).punti(j).Y)
                                            Next
                                            poligonoLocaleInterna(i)(cls.poligoniinterni(i).punti.Length) = poligonoLocaleInterna(i)(0).Clone

                                        Next
                                        Dim poligonoesternoInset As Mesh
                                        ' CreatePlanar with the outer outline and the inner
                                        ' outlines as holes gives the face of the thin slab.
                                        poligonoesternoInset = Mesh.CreatePlanar(poligonoLocale, poligonoLocaleInterna, Mesh.natureType.Smooth)


                                        ' When the MURO has a non-empty GUIDLocale, the slab is
                                        ' shifted along VersoreEsterno by
                                        ' Finestra_Allineamento_UserInput.
                                        If CurStruttura.GUIDLocale <> "" Then
                                            poligonoesternoInset.Translate(yVersoEsterno.X * CurLocale.Finestra_Allineamento_UserInput, yVersoEsterno.Y * CurLocale.Finestra_Allineamento_UserInput, 0)

                                        End If

                                        ' Extruded 0.05 only when triangulation produced
                                        ' triangles.
                                        If poligonoesternoInset.Triangles.Length > 0 Then
                                            poligonoesternoInset.ExtrudePlanar(0, 0, 0.05)
                                        End If

                                        Dim Solido_poligonoesternoInset = poligonoesternoInset.ConvertToSolid

                                        If Not Solido_poligonoesternoInset Is Nothing Then

                                            ' Each opening part is lifted by HSotto on its own,
                                            ' because the MURO solid receives the same lift only
                                            ' after all cuts.
                                            If CurStruttura.HSotto > 0 Then
                                                Solido_poligonoesternoInset.Translate(0, 0, CurStruttura.HSotto)

                                            End If

                                            entità3d.Add(Solido_poligonoesternoInset)
                                            entità3d(entità3d.Count - 1).Color = Drawing.Color.FromArgb(139, 187, 209)
                                            entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity


                                        End If

                                        '**** check if the finestra has cassonetto associated 
                                        If cls.haCassonettoAssociato Then
                                            ' One block per Cassonetto_L entry: width Cassonetto_L
                                            ' centred on DistanzadaP1, and bottom at the opening's
                                            ' mid-height plus Cassonetto_DeltaHBar minus half of
                                            ' Cassonetto_H. It moves up by AltezzaSopraluce / 200
                                            ' when placed above with SopraLuce, or down by
                                            ' AltezzaSottoluce / 200 when below with Sottoluce.
                                            ' Example: HDaTerra 0.9, H 1.4, DeltaHBar 0.8 and
                                            ' Cassonetto_H 0.3 give a bottom at 2.25.
                                            For i = 0 To cls.Cassonetto_L.Count - 1
                                                '*** check if sopra or soto luce and if sopraluce ha sopralice?
                                                dx1 = CurLocale.DistanzadaP1 - cls.Cassonetto_L(i) / 2
                                                dx2 = dx1 + cls.Cassonetto_L(i)
                                                dy1 = CurLocale.HDaTerra + CurLocale.H / 2 + cls.Cassonetto_DeltaHBar(i) - cls.Cassonetto_H(i) / 2
                                                If cls.Cassonetto_Sopra(i) Then
                                                    If cls.PrimoGeo.SopraLuce Then dy1 += cls.PrimoGeo.AltezzaSopraluce / 200
                                                Else
                                                    If cls.PrimoGeo.Sottoluce Then dy1 -= cls.PrimoGeo.AltezzaSottoluce / 200
                                                End If

                                                ReDim Preserve puntiCassonetto(4)

                                                puntiCassonetto(4) = New Point3D(X1 + dx1 * xFin, Y1 + dx1 * yFin, Altezza + dy1)
                                                puntiCassonetto(3) = New Point3D(X1 + dx2 * xFin, Y1 + dx2 * yFin, Altezza + dy1)
                                                puntiCassonetto(2) = New Point3D(X1 + dx2 * xFin, Y1 + dx2 * yFin, Altezza + dy1 + cls.Cassonetto_H(i))
                                                puntiCassonetto(1) = New Point3D(X1 + dx1 * xFin, Y1 + dx1 * yFin, Altezza + dy1 + cls.Cassonetto_H(i))
                                                puntiCassonetto(0) = New Point3D(X1 + dx1 * xFin, Y1 + dx1 * yFin, Altezza + dy1)

                                                Dim meshCassonetto = Mesh.CreatePlanar(puntiCassonetto, Mesh.natureType.Smooth)


                                                ' Cut prism for the block: offset half of Spessore +
                                                ' 0.05 along VersoreEsterno and extruded the same
                                                ' length back. It is subtracted when Difference
                                                ' returns at least one solid.
                                                meshCassonetto.Translate(yVersoEsterno.X * (CurStruttura.Spessore + 0.05) / 2, yVersoEsterno.Y * (CurStruttura.Spessore + 0.05) / 2, 0)

                                                PoligonoExtrudePlanar_vettoreZ = New Vector3D(yVersoEsterno.X * -(CurStruttura.Spessore + 0.05), yVersoEsterno.Y * -(CurStruttura.Spessore + 0.05), 0)


                                                meshCassonetto.ExtrudePlanar(PoligonoExtrudePlanar_vettoreZ)

                                                If Solid.Difference(SPoligono, meshCassonetto.ConvertToSolid, 0) Is Nothing = False Then
                                                    'modifica per maggiore solidità in fase di booleana
                                                    Dim soliden() As Solid
                                                    soliden = Solid.Difference(SPoligono, meshCassonetto.ConvertToSolid, 0)
                                                    If soliden.Length > 0 Then
                                                        SPoligono = Solid.Difference(SPoligono, meshCassonetto.ConvertToSolid, 0)(0)
                                                    End If

                                                End If
                                                ' The visible block needs its own entry, keyed by
                                                ' Cassonetto_TipoStru and Cassonetto_ID joined by a
                                                ' pipe. Without it, only the cut is made.
                                                chiavestru = cls.Cassonetto_TipoStru(i).ToString & "|" & cls.Cassonetto_ID(i).ToString

                                                If progettoCorrente.IstanzaProprieta.DizionarioStrutture.ContainsKey(chiavestru) = False Then Continue For

                                                Dim clscass = progettoCorrente.IstanzaProprieta.DizionarioStrutture(chiavestru)
                                                meshCassonetto = Mesh.CreatePlanar(puntiCassonetto, Mesh.natureType.Smooth)

                                                ' Visible block of thickness spessore / 1000. It is
                                                ' moved to Spessore / 2 minus that thickness and
                                                ' extruded by it, so it ends at Spessore / 2 along
                                                ' VersoreEsterno. Example: Spessore 0.3 and spessore
                                                ' 50 give a block from 0.10 to 0.15.
                                                meshCassonetto.Translate(yVersoEsterno.X * (CurStruttura.Spessore / 2 - clscass.spessore / 1000), yVersoEsterno.Y * (CurStruttura.Spessore / 2 - clscass.spessore / 1000), 0)
                                                PoligonoExtrudePlanar_vettoreZ = New Vector3D(yVersoEsterno.X * clscass.spessore / 1000, yVersoEsterno.Y * clscass.spessore / 1000, 0)
                                                meshCassonetto.ExtrudePlanar(PoligonoExtrudePlanar_vettoreZ)

                                                Dim solidonew As Solid
                                                solidonew = meshCassonetto.ConvertToSolid

                                                solidonew.Selected = CurLocale.Grafica.Selezionata
                                                solidonew.Selectable = CurLocale.Grafica.Bloccato = False
                                                solidonew.ColorMethod = colorMethodType.byEntity

                                                Disegna_GetGrafica2(CurLocale, Altezza2Grafica)

                                                solidonew.Color = Altezza2Grafica

                                                If CurStruttura.HSotto > 0 Then
                                                    solidonew.Translate(0, 0, CurStruttura.HSotto)

                                                End If
                                                entità3d.Add(solidonew)

                                                ' The block is tagged with the opening and colored
                                                ' with the opening's color.
                                                entità3d(entità3d.Count - 1).EntityData = CurLocale
                                                entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                                entità3d(entità3d.Count - 1).Color = Altezza2Grafica

                                            Next
                                        End If


                                        ' Face of the opening: the outer outline as a flat mesh
                                        ' with the same alignment shift and HSotto lift as the
                                        ' thin slab. It uses the opening's RGB at alpha 100, so it
                                        ' is translucent.
                                        PoligonoExtrudePlanar = Mesh.CreatePlanar(poligonoLocale, Mesh.natureType.Smooth)

                                        If CurStruttura.GUIDLocale <> "" Then

                                            PoligonoExtrudePlanar.Translate(yVersoEsterno.X * CurLocale.Finestra_Allineamento_UserInput, yVersoEsterno.Y * CurLocale.Finestra_Allineamento_UserInput, 0)

                                        End If

                                        Disegna_GetGrafica2(CurLocale, Altezza2Grafica)

                                        PoligonoExtrudePlanar.Selected = CurLocale.Grafica.Selezionata
                                        PoligonoExtrudePlanar.Selectable = CurLocale.Grafica.Bloccato = False
                                        PoligonoExtrudePlanar.ColorMethod = colorMethodType.byEntity

                                        If CurStruttura.HSotto > 0 Then
                                            PoligonoExtrudePlanar.Translate(0, 0, CurStruttura.HSotto)

                                        End If

                                        entità3d.Add(PoligonoExtrudePlanar.ConvertToSolid)
                                        entità3d(entità3d.Count - 1).EntityData = CurLocale
                                        entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                        entità3d(entità3d.Count - 1).Color = Drawing.Color.FromArgb(100, Altezza2Grafica.R, Altezza2Grafica.G, Altezza2Grafica.B)

                                        If Nomi Then
                                            Dim leaderT2 As New devDept.Eyeshot.Labels.LeaderAndText(((poligonoLocale(1) + poligonoLocale(2)) / 2), CurLocale.Codice, fLocale, Drawing.Color.Black, descrizione)
                                            leaderT2.Alignment = ContentAlignment.BottomCenter
                                        End If


                                        '*** aggiunta bar 
                                        If pEdificio.Layers.LayerVisibile("PontiTermici_Verticali") AndAlso cls.haPonteAssociato Then
                                            ' Edge bars of radius 0.03 around the outline, with
                                            ' the last point wrapping back to the first.
                                            For i = 0 To poligonoLocale.Length - 1
                                                Dim verticalBar As Bar
                                                If i = poligonoLocale.Length - 1 Then
                                                    verticalBar = New Bar(poligonoLocale(i), poligonoLocale(0), 0.03, 4)
                                                Else
                                                    verticalBar = New Bar(poligonoLocale(i), poligonoLocale(i + 1), 0.03, 4)
                                                End If
                                                verticalBar.ColorMethod = colorMethodType.byEntity

                                                entità3d.Add(verticalBar)
                                                entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                                            Next
                                        End If
                                    End If
                                End If

                            Next
                            ' conversione in solido puro con poligoni secondari: muro forato 

                            SPoligono.ConvertToMesh(True)

                            ' The MURO solid gets its HSotto lift only now, after every opening
                            ' was cut in unlifted coordinates.
                            If CurStruttura.HSotto > 0 Then
                                SPoligono.Translate(0, 0, CurStruttura.HSotto)
                            End If

                            If SPoligono Is Nothing = False Then
                                entità3d.Add(SPoligono)
                            End If
                            If Err.Number > 0 Then
                                entità3d.Remove(SPoligono)
                            Else
                                entità3d(entità3d.Count - 1).EntityData = CurStruttura
                                If Nomi Then
                                    ' Label at the midpoint of the last two outline points.
                                    Dim leaderT As New devDept.Eyeshot.Labels.LeaderAndText(((poligono3D(poligono3D.Count - 2) + poligono3D(poligono3D.Count - 1)) / 2), CurStruttura.Codice, fLocale, Drawing.Color.Black, descrizione)
                                    leaderT.Alignment = ContentAlignment.BottomCenter
                                End If
                            End If

                        End If

                        ' Restores Altezza after the temporary lift.
                        Altezza = Altezza - differenzaS

                    ' SERRAMENTO_CONTORNO: the Grafica.Polig footprint extruded up. Its height is
                    ' the net height when automatic, otherwise H1, or a sloped top from H1 to H2.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SERRAMENTO_CONTORNO

                        '*************************  disegno disperdente verticale

                        If pEdificio.Layers.LayerVisibile("Pareti") = False Then Exit Select

                        differenzaS = pEdificio.Livelli(LivelloCorrenteDB).hPav - HPavCorrente
                        Altezza = Altezza + differenzaS

                        'base della parete

                        Dim poligono3D As List(Of Point3D) = New List(Of Point3D)
                        'per verifica poligono
                        If pEdificio.Livelli(LivelloCorrenteDB).Strutture(sCorr).Grafica.Polig.Count > 0 Then
                            ' Footprint at the lifted Altezza. An extra copy of the first point is
                            ' appended when the last point is more than 0.01 away in X or Y, so
                            ' the outline is closed.
                            For i As Integer = 0 To pEdificio.Livelli(LivelloCorrenteDB).Strutture(sCorr).Grafica.Polig.Count - 1
                                Dim puntolocale As System.Drawing.PointF = pEdificio.Livelli(LivelloCorrenteDB).Strutture(sCorr).Grafica.Polig(i)
                                poligono3D.Add(New Point3D(puntolocale.X, puntolocale.Y, Altezza))
                            Next
                            If Math.Abs(poligono3D(poligono3D.Count - 1).X - poligono3D(0).X) > 0.01 Or
                               Math.Abs(poligono3D(poligono3D.Count - 1).Y - poligono3D(0).Y) > 0.01 Then
                                poligono3D.Add(poligono3D(0))
                            End If
                        Else
                            ' With no footprint the lift is undone here, because Exit Select skips
                            ' the restore at the end of the case.
                            Altezza -= differenzaS
                            Exit Select
                        End If

                        Dim p1, p2, p3, p4 As WW.Math.Point2D
                        CurStruttura.GetVertex(p1, p2, p3, p4)

                        X1 = (p1.X + p4.X) / 2
                        Y1 = (p1.Y + p4.Y) / 2
                        X2 = (p2.X + p3.X) / 2
                        Y2 = (p2.Y + p3.Y) / 2
                        Lunghezza = Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2)


                        Dim VnB As Vector3D
                        Dim VnA As Vector3D
                        Dim VnC As Vector3D
                        Try

                            VnA = New Vector3D(X2 - X1, Y2 - Y1, 0)
                            VnC = New Vector3D(0, 0, 1)

                            VnB = Vector3D.Cross(VnC, VnA)

                            ' DimensioniAuto uses HNettaCorrente as the height.
                            If CurStruttura.DimensioniAuto Then
                                SPoligono = Tred_GetSolido(poligono3D.ToArray, VnC * HNettaCorrente, 0)
                            Else

                                If Abs(CurStruttura.H1 - CurStruttura.H2) > 0.01 Then
                                    SPoligono = Tred_GetSolido(poligono3D.ToArray, VnC * Math.Max(CurStruttura.H1, CurStruttura.H2), 0)
                                    ' Same sloped cutting plane as MURO, without the
                                    ' FaceIntersection retry.
                                    PhiPP3D = Math.Atan((CurStruttura.H1 - CurStruttura.H2) / Lunghezza)
                                    Dim ipot As Single = Math.Sqrt(Lunghezza ^ 2 + (CurStruttura.H2 - CurStruttura.H1) ^ 2)
                                    NormPP3D = New Vector3D(ipot * Math.Sin(PhiPP3D) * (X2 - X1) / Lunghezza, ipot * Math.Sin(PhiPP3D) * (Y2 - Y1) / Lunghezza, ipot * Math.Cos(PhiPP3D))
                                    PianoP3D = New Plane(New Point3D(p2.X, p2.Y, Altezza + CurStruttura.H2), NormPP3D)

                                    SPoligono.CutBy(PianoP3D)

                                Else
                                    SPoligono = Tred_GetSolido(poligono3D.ToArray, VnC * CurStruttura.H1, 0)
                                End If
                            End If


                            If SPoligono Is Nothing = False Then
                                SPoligono.Selected = CurStruttura.Grafica.Selezionata
                                SPoligono.Selectable = CurStruttura.Grafica.Bloccato = False
                                SPoligono.ColorMethod = colorMethodType.byEntity
                                SPoligono.LineWeight = 0.1
                                SPoligono.LineWeightMethod = colorMethodType.byEntity
                                Disegna_GetGrafica2(CurStruttura, Altezza2Grafica)

                                SPoligono.Color = Altezza2Grafica

                            End If

                        Catch

                        End Try

                        If SPoligono Is Nothing = False Then
                            entità3d.Add(SPoligono)
                        End If
                        If Err.Number > 0 Then
                            entità3d.Remove(SPoligono)
                        Else
                            entità3d(entità3d.Count - 1).EntityData = CurStruttura
                            entità3d(entità3d.Count - 1).ColorMethod = colorMethodType.byEntity
                            entità3d(entità3d.Count - 1).Color = Altezza2Grafica
                            If Nomi Then
                                ' Label at the midpoint of the fourth and fifth outline points.
                                Dim leaderT As New devDept.Eyeshot.Labels.LeaderAndText(((poligono3D(3) + poligono3D(4)) / 2), CurStruttura.Codice, fLocale, Drawing.Color.Black, descrizione)
                                leaderT.Alignment = ContentAlignment.BottomCenter
                            End If
                        End If

                        Altezza = Altezza - differenzaS

                End Select


            Next


            ' Without free elevations, the next level starts hPav + hNetta higher, while
            ' ultimaQuota grows by hNetta + hSof at the top of the loop. Example: hPav 0.3, hNetta
            ' 2.7 and hSof 0.3 raise both by 3.0.
            If pEdificio.QuoteLibere = False Then
                Altezza = Altezza + pEdificio.Livelli(LivelloCorrenteDB).hPav + pEdificio.Livelli(LivelloCorrenteDB).hNetta
            End If

            ' The separated view adds TREDSepara / 10 per drawn level to both running values. With
            ' free elevations, both are recomputed at the start of the next level.
            If pEdificio.My_Settings_TREDSeparare Then
                Altezza = Altezza + TERMOLOG.Archivi.ClGlobal.edificio.My_Settings_TREDSepara / 10
                ultimaQuota = ultimaQuota + TERMOLOG.Archivi.ClGlobal.edificio.My_Settings_TREDSepara / 10
            End If

        Next
        ' Riser entities for the plant, added once after every level has been drawn.
        If OttimizzaPerImpianti Then
            Dim bobo As List(Of Entity)
            bobo = p_Disegno.disegna3DMontanti(pImpianto, Viewport1, D2DImpianto)
            entità3d.AddRange(bobo.ToArray)
        End If


    End Sub


End Class
End Namespace
