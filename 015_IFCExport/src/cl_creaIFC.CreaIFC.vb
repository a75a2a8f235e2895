' Builds an IFC model of a building by walking each level and each structure drawn on it, then
' saves the model to FileName. Before the loop it loads three catalogues from the database at
' NomeDBRelazione: windows, opaque elements and precalculated elements. It uses them to give
' walls, slabs and roofs a layered material and to size window frames and doors. Shared state
' carries across the loop: Pos holds the current base elevation in metres, Hs is the storey height
' that GetHimp returns for the level, and mur is the wall that later openings, windows and doors
' attach to. Progress goes out through MaxEsportazione once and StepEsportazione once per level.
Imports devDept.Geometry
Imports GeometryGym.Ifc
Imports System.IO

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Edificio

Partial Public Class cl_creaIFC
    ''' <summary>
    ''' The semplice flag only chooses how a wall's four corner vertices are read: GetVertex when
    ''' True, GetVertex4 when False. Lengths are multiplied by 1000 before they reach the IFC
    ''' helpers, which turns the drawing's metres into millimetres.
    ''' </summary>
    Public Sub creaIFC(lEdificio As TERMOLOG.Archivi.Edificio.Edificio, semplice As Boolean)
        ' From here on, any statement that raises an error is skipped and execution resumes with
        ' the next statement. A catalogue lookup that yields Nothing, or a missing dictionary key,
        ' therefore skips the statements that use it instead of stopping the export.
        On Error Resume Next
        NuovoIFC = True

        ' The three catalogues are read once, before any geometry is built, and then reused for
        ' every structure on every level. The window and precalculated collections come back
        ' sorted by ascending description.
        Dim collezioneFinestre As New TERMOLOG.Archivi.Elementi.clCollezioneFinestre(Path.GetDirectoryName(NomeDBRelazione))
        collezioneFinestre.RetrieveFromDB(NomeDBRelazione, Nothing, TERMOLOG.Archivi.Elementi.clCollezioneFinestre.E_ORDINA.Descrizione_asc, "", False, False)
        Dim collezioneOpache As New TERMOLOG.Archivi.Elementi.clCollezioneOpache()
        collezioneOpache.RetrieveFromDB(NomeDBRelazione, Nothing, False, False)
        Dim collezionePrecalcolate As New TERMOLOG.Archivi.Elementi.clCollezionePrecalcolate()
        collezionePrecalcolate.RetrieveFromDB(NomeDBRelazione, Nothing, System.IO.Path.GetDirectoryName(NomeDBRelazione), TERMOLOG.Archivi.Elementi.clCollezionePrecalcolate.E_ORDINA_PRECAL.Descrizione_asc, "", False, False)

        Dim LisSottoPrec As Precalcolata
        Dim LisOpaca As TERMOLOG.Archivi.Elementi.Opaca
        Dim LisFin As TERMOLOG.Archivi.Elementi.Finestra
        Dim lSot2 As TERMOLOG.Archivi.Elementi.Opaca
        Dim LisPrec As Precalcolata
        ' Hs is the height that GetHimp returns for each level. It sets the height of side walls,
        ' auto-sized walls and point proxies, and the elevation of ceilings.
        Dim Hs As Single
        Dim Him As Single
        ' Pos starts at 0 and is the running base elevation in metres. When QuoteLibere is False,
        ' the first level therefore starts at 0 whatever its Quota, and later levels are stacked
        ' by the update at the end of each level.
        Dim Pos As Single
        Dim Hamin As Single
        Dim Altezza As Single
        Dim lmatOpaca As TERMOLOG.Archivi.Elementi.Materiale

        Dim BaseEsterna As New System.Collections.Generic.List(Of Point2D)
        Dim CordLoc As New System.Collections.Generic.List(Of Point3D)
        Dim posz_local As Point3D
        Dim vector_local As devDept.Geometry.Vector3D
        Dim dlx As Double
        Dim dly As Double
        ' Starts at -1 so that the increment at the top of the loop gives index 0 for the first
        ' level.
        Dim livind As Integer = -1
        ' Holds the wall most recently created. Every opening, window and door built inside the
        ' same wall case is hosted by it.
        Dim mur As GeometryGym.Ifc.IfcWall = Nothing
        Dim GliStrutCopia As System.Collections.Generic.List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)
        Dim p1 As Single
        Dim p2 As Single
        Dim hs1 As Single
        Dim hs2 As Single
        Dim uno As WW.Math.Point2D
        Dim due As WW.Math.Point2D
        Dim tre As WW.Math.Point2D
        Dim quattro As WW.Math.Point2D
        Dim listpoint As New System.Collections.Generic.List(Of Point3D)
        Dim dx1 As Double
        Dim dy1 As Double
        Dim versoFinestra As Boolean

        ' Filled for each opening from DizionarioStrutture. It supplies the opening shape, the U
        ' value, the area ratio and the name for windows.
        Dim infiss As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = Nothing
        ' The door counterpart of infiss, looked up with the "5|" key. It gives the door its U
        ' value and outline polygon.
        Dim operazioneCh As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = Nothing
        Dim cod1 As String
        Dim cod2 As String
        Dim Dizionambra As New Dictionary(Of String, IfcSpace)
        Dim groupsdic As New Dictionary(Of Integer, IfcZone)
        Dim listGroup As New Dictionary(Of Integer, IfcRelAssignsToGroup)
        'lDispersioni è una variabile d'appoggio che tiene conto delle dispersioni che non hanno allineamento 
        Dim lDispersioni As Double
        'quotel è la variabile che tiene conto delle quote per le maglie non libere 
        Dim quotel As Single

        ' Tells listeners how many StepEsportazione events will follow, one per level.
        RaiseEvent MaxEsportazione(lEdificio.Livelli.Count)
        'costruisco prima tutto quello che mi serve per creare l'esterno.
        'il terreno 
        lDispersioni = lEdificio.Livelli(0).Quota
        'costruzione delle pareti nei diversi piani

        For Each lLivello As TERMOLOG.Archivi.Edificio.Livello In lEdificio.Livelli
            livind += 1
            ' The storey's elevation is (Quota + hPav) in millimetres. For example, Quota 3.0 and
            ' hPav 0.3 give 3300.
            Dim level As New GeometryGym.Ifc.IfcBuildingStorey(building, lLivello.Nome, (lLivello.Quota + lLivello.hPav) * 1000)
            ' Hs and Him both come from GetHimp. Him is read again in the wall case to compute the
            ' plaster offset Hamin.
            Hs = GetHimp(lEdificio, lLivello, livind, Him)
            'alzo il livello perchè la posizione è dello spigolo inf sinistro di base 
            quotel = quotel + (lLivello.hNetta + lLivello.hSof)
            RaiseEvent StepEsportazione("Esportazione livello: " + lLivello.Nome)
            For Each Contorno As TERMOLOG.Archivi.ElementiGrafici.Struttura In lLivello.Strutture
                ' With free elevations, Pos is reset to this level's Quota before each structure.
                ' Otherwise it keeps the value built up level by level.
                If lEdificio.QuoteLibere Then
                    Pos = lLivello.Quota
                End If
                'providenza di ricerca oggetto da DB
                Select Case Contorno.Tipo
                    ' Floors and roof panels keep their drawn outline in millimetres at z 0. They
                    ' are extruded upward by Altezza from the first level's elevation, with the
                    ' first outline point passed as the placement point.
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO, ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.TettoPan
                        Dim cont As System.Collections.Generic.List(Of Point3D) = New System.Collections.Generic.List(Of Point3D)
                        For i As Integer = 0 To Contorno.Grafica.Punti.Count - 1
                            cont.Add(New devDept.Geometry.Point3D(Contorno.Grafica.Punti(i).X * 1000, Contorno.Grafica.Punti(i).Y * 1000, 0))
                        Next
                        ' The first scaled vertex is the placement point passed to the proxy.
                        dx1 = cont(0).X
                        dy1 = cont(0).Y
                        Dim std As IfcBuildingElementProxy = CreateBuildingElementProxy(level, Contorno.Nome, Contorno.Altezza * 1000, New Point3D(dx1, dy1, lDispersioni * 1000), New Vector3D(0, 0, 1), cont, True, True)
                    ' A ceiling is extruded by its own Spessore and placed so that its top, plus
                    ' Altezza, meets Pos + Hs. With Pos 0, Hs 3.0, Spessore 0.25 and Altezza 0.05,
                    ' the base sits at 2.70 m, which is 2700 mm.
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO
                        Dim cont As System.Collections.Generic.List(Of Point3D) = New System.Collections.Generic.List(Of Point3D)
                        For i As Integer = 0 To Contorno.Grafica.Punti.Count - 1
                            cont.Add(New devDept.Geometry.Point3D(Contorno.Grafica.Punti(i).X * 1000, Contorno.Grafica.Punti(i).Y * 1000, 0))
                        Next
                        dx1 = cont(0).X
                        dy1 = cont(0).Y
                        Dim std As IfcBuildingElementProxy = CreateBuildingElementProxy(level, Contorno.Nome, Contorno.Spessore * 1000, New Point3D(dx1, dy1, (Pos + Hs - (Contorno.Spessore + Contorno.Altezza)) * 1000), New Vector3D(0, 0, 1), cont, True, True)
                    ' The drawn line is closed into a strip by adding points 1 and 0 shifted by
                    ' Spessore along (Versore_Dy, -Versore_Dx), at right angles to the versor.
                    ' Points (0,0) and (4,0) with versor (1,0) and Spessore 0.3 give the added
                    ' points (4,-0.3) and (0,-0.3), which become (4000,-300) and (0,-300).
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ParPianoTer
                        Dim cont As System.Collections.Generic.List(Of Point3D) = New System.Collections.Generic.List(Of Point3D)
                        For i As Integer = 0 To Contorno.Grafica.Punti.Count - 1
                            cont.Add(New devDept.Geometry.Point3D(Contorno.Grafica.Punti(i).X * 1000, Contorno.Grafica.Punti(i).Y * 1000, 0))
                        Next
                        Dim dyp As Double = Contorno.Versore_Dy
                        Dim dxp As Double = -Contorno.Versore_Dx
                        cont.Add(New devDept.Geometry.Point3D((Contorno.Grafica.punti(1).X + dyp * Contorno.Spessore) * 1000, (Contorno.Grafica.punti(1).Y + dxp * Contorno.Spessore) * 1000, 0))
                        cont.Add(New devDept.Geometry.Point3D((Contorno.Grafica.punti(0).X + dyp * Contorno.Spessore) * 1000, (Contorno.Grafica.punti(0).Y + dxp * Contorno.Spessore) * 1000, 0))
                        dx1 = cont(0).X
                        dy1 = cont(0).Y
                        ' The strip is extruded by the storey height Hs from the current Pos, not
                        ' from the first-level base used by floors.
                        Dim std As IfcBuildingElementProxy = CreateBuildingElementProxy(level, Contorno.Nome, Hs * 1000, New Point3D(dx1, dy1, (Pos) * 1000), New Vector3D(0, 0, 1), cont, True, True)
                    ' Columns are extruded by Altezza from the first level's elevation, like
                    ' floors.
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Colonna
                        Dim cont As System.Collections.Generic.List(Of Point3D) = New System.Collections.Generic.List(Of Point3D)
                        For i As Integer = 0 To Contorno.Grafica.Punti.Count - 1
                            'le colonne una volta disegnate non hanno gli angoli posizionate in senso orario per cui ords viene utulizzato per la sua stessa rotazione in p[osizione 0 sempre quella in basso a sinistra
                            cont.Add(New devDept.Geometry.Point3D(Contorno.Grafica.Punti(i).X * 1000, Contorno.Grafica.Punti(i).Y * 1000, 0))
                        Next

                        dx1 = cont(0).X
                        dy1 = cont(0).Y
                        Dim col As IfcColumn = CreateIfcColumn(level, Contorno.Nome, Contorno.Altezza * 1000, New Point3D(dx1, dy1, (lDispersioni) * 1000), New Vector3D(0, 0, 1), cont, True, True)
                    ' Each wall is built in four steps. First its layered material is resolved,
                    ' then the wall solid is created, then every opening hosted by the wall is cut
                    ' into it, and finally a window or a door is filled into each opening.
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE, ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PiastraRad
                        Dim verso As WW.Math.Vector2D = Contorno.VersoreEsterno()
                        Dim ver1 As WW.Math.Vector2D = New WW.Math.Vector2D(-Contorno.Versore_Dy(), Contorno.Versore_Dx())
                        ver1.Normalize()
                        'ver1 contiene il versore locale comune a parete esterna e interna
                        'determianzione della quota dell'intonaco 
                        Hamin = lLivello.hPav - Him
                        Pos += Hamin
                        Dim prec As Opaca = Nothing
                        ' Rows from the KS or KA tables are taken as they stand from the opaque
                        ' catalogue. Any other table is looked up in the precalculated catalogue
                        ' and turned into a one-layer Opaca.
                        If Contorno.TabellaDB.ToUpper = "KS" Or Contorno.TabellaDB.ToUpper = "KA" Then
                            LisOpaca = collezioneOpache.Find(Contorno.idDb)
                            If LisOpaca IsNot Nothing Then
                                prec = LisOpaca
                            End If

                        Else
                            LisSottoPrec = collezionePrecalcolate.Find(CInt(Contorno.idDb))
                            If LisSottoPrec IsNot Nothing Then
                                prec = New Opaca
                                prec.Nome = Contorno.Nome
                                prec.DisperdeVerso = LisSottoPrec.DisperdeVerso
                                lmatOpaca = New Materiale
                                lmatOpaca.Nome = LisSottoPrec.Nome
                                lmatOpaca.Spessore = Contorno.Spessore * 1000
                                ' Spessore here is already in millimetres, so Lambda is U times
                                ' Spessore / 1000. For example, U 0.5 with 300 mm gives 0.15.
                                lmatOpaca.Lambda = LisSottoPrec.U * lmatOpaca.Spessore / 1000
                                lmatOpaca.LambdaM = lmatOpaca.Lambda
                                lmatOpaca.M = 0
                                lmatOpaca.Capacita = LisSottoPrec.Capacita
                                lmatOpaca.Ro = 0
                                prec.Materiali.Add(lmatOpaca)
                            End If
                        End If
                        ' When neither catalogue has the element, a single layer with zero thermal
                        ' values is made from the drawn thickness. This way PurgaStrati and
                        ' CreateWall always receive an Opaca with at least one layer.
                        If prec Is Nothing Then
                            prec = New Opaca
                            prec.Nome = Contorno.Nome
                            prec.DisperdeVerso = ""

                            lmatOpaca = New Materiale
                            lmatOpaca.Nome = Contorno.Nome
                            lmatOpaca.Spessore = Contorno.Spessore * 1000
                            lmatOpaca.Lambda = 0
                            lmatOpaca.LambdaM = 0
                            lmatOpaca.M = 0
                            lmatOpaca.Capacita = 0
                            lmatOpaca.Ro = 0
                            prec.Materiali.Add(lmatOpaca)
                        End If
                        ' The layers are passed through PurgaStrati before the wall uses them, and
                        ' the result replaces prec.
                        prec = PurgaStrati(prec)

                        dlx = Contorno.Versore_Dx
                        dly = Contorno.Versore_Dy
                        ' The wall's axis direction in plan. It is passed to CreateWall and later
                        ' to the rectangular CreateWindow call together with posz_local.
                        vector_local = New devDept.Geometry.Vector3D(dlx, dly, 0)
                        ' The wall thickness in millimetres, always positive when the wall is
                        ' created. It is reassigned here for every wall, which undoes any sign
                        ' change made for the previous wall's openings.
                        Dim tickn As Single = Contorno.Spessore * 1000
                        Dim bAllineamentoAEsterno As Boolean
                        ' AEsterno maps to True and AInterno to False, and any other alignment
                        ' also maps to True. The only thing that tells that third case apart from
                        ' AEsterno is the separate AInterno flag passed to CreateWall.
                        If Contorno.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.AEsterno Then
                            bAllineamentoAEsterno = True
                        Else
                            If Contorno.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.AInterno Then
                                bAllineamentoAEsterno = False
                            Else
                                bAllineamentoAEsterno = True
                            End If
                        End If
                        Dim lunghezza As Single
                        lunghezza = Contorno.Grafica.Lunghezza * 1000

                        ' An auto-sized wall takes the storey height Hs, and its plan shape comes
                        ' from the four corner vertices of the structure.
                        If Contorno.DimensioniAuto = True Then
                            Altezza = Hs * 1000
                            If semplice Then
                                Contorno.GetVertex(uno, due, tre, quattro)
                            Else
                                Contorno.GetVertex4(uno, due, tre, quattro)
                            End If


                            listpoint.Clear()
                            listpoint.Add(New Point3D(uno.X * 1000, uno.Y * 1000, 0))
                            listpoint.Add(New Point3D(due.X * 1000 - listpoint(0).X, due.Y * 1000 - listpoint(0).Y, 0))
                            listpoint.Add(New Point3D(tre.X * 1000 - listpoint(0).X, tre.Y * 1000 - listpoint(0).Y, 0))
                            listpoint.Add(New Point3D(quattro.X * 1000 - listpoint(0).X, quattro.Y * 1000 - listpoint(0).Y, 0))
                            listpoint(0) = New Point3D(0, 0, 0)

                            ' CoordinateLocali gets the relative vertices together with the
                            ' alignment. The origin is then appended so that the outline is
                            ' closed.
                            CordLoc = CoordinateLocali(listpoint, bAllineamentoAEsterno)
                            'questae ultime eprche a tutti tranne che al primo aggiungiamo il point0
                            CordLoc.Add(New Point3D(0, 0, 0))
                            ' The wall is placed at the first drawn point. Its base is Pos plus
                            ' HSotto, and at this point Pos already includes Hamin.
                            posz_local = New Point3D(Contorno.Grafica.Punti(0).X * 1000, Contorno.Grafica.Punti(0).Y * 1000, (Pos + Contorno.HSotto) * 1000)
                            mur = CreateWall(level, Contorno.Codice & " " & Contorno.Nome, lunghezza, tickn, Altezza, posz_local, vector_local, prec, Nothing, bAllineamentoAEsterno, Contorno.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.AInterno, Contorno.Tipologia)
                        Else
                            ' A wall with manual dimensions is profiled in its own vertical plane
                            ' as a quadrilateral from height H1 at the start to H2 at the end. Its
                            ' overall height is the larger of the two. With a length of 5000, H1
                            ' 2.5 and H2 3.0, the points are (0,0,0), (5000,0,0), (5000,0,3000)
                            ' and (0,0,2500), closed back to the origin, and Altezza is 3000.
                            Altezza = Math.Max(Contorno.H1, Contorno.H2) * 1000
                            If semplice Then
                                Contorno.GetVertex(uno, due, tre, quattro)
                            Else
                                Contorno.GetVertex4(uno, due, tre, quattro)
                            End If

                            listpoint.Clear()
                            listpoint.Add(New Point3D(0, 0, 0))
                            listpoint.Add(New Point3D(lunghezza, 0, 0))
                            listpoint.Add(New Point3D(lunghezza, 0, Contorno.H2 * 1000))
                            listpoint.Add(New Point3D(0, 0, Contorno.H1 * 1000))
                            listpoint.Add(New Point3D(0, 0, 0))
                            posz_local = New Point3D(Contorno.Grafica.Punti(0).X * 1000, Contorno.Grafica.Punti(0).Y * 1000, (Pos + Contorno.HSotto) * 1000)
                            ' This overload receives the explicit profile in listpoint. It differs
                            ' from the auto-sized call in taking that list and an extra True
                            ' argument.
                            mur = CreateWall(level, Contorno.Codice & " " & Contorno.Nome, listpoint, lunghezza, tickn, Altezza, posz_local, vector_local, prec, Nothing, bAllineamentoAEsterno, Contorno.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.AInterno, True, Contorno.Tipologia)
                        End If

                        Dim vf1 = New devDept.Geometry.Vector3D(Contorno.Grafica.Punti(1).X - Contorno.Grafica.Punti(0).X, Contorno.Grafica.Punti(1).Y - Contorno.Grafica.Punti(0).Y, 0)
                        vf1.Normalize()
                        ' Collects the openings linked to this wall by its GUID. Each of them is
                        ' cut into mur, the wall just created.
                        GliStrutCopia = lLivello.Strutture.GetFinestre(Contorno.GUID, False)
                        For contan As Integer = 0 To GliStrutCopia.Count - 1

                            'il calcolo della coordinata temporanea tiene conto che nel caso delle posizione tutto a innesto allora bisogna togliere lo spessore parete
                            p1 = (GliStrutCopia(contan).DistanzadaP1 - GliStrutCopia(contan).Lunghezza / 2) * 1000
                            p2 = GliStrutCopia(contan).Lunghezza * 1000
                            ' For walls aligned to the exterior, the thickness passed to openings,
                            ' windows and doors is negated. This happens after the wall has been
                            ' created with the positive value.
                            If Contorno.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.AEsterno Then
                                tickn = -Contorno.Spessore * 1000
                            End If
                            ' hs1 is the opening height and hs2 its height above ground, both in
                            ' millimetres.
                            hs1 = GliStrutCopia(contan).H * 1000
                            hs2 = GliStrutCopia(contan).HDaTerra * 1000

                            Dim cod1info As String = "2"
                            cod2 = "5"

                            ' The key "2|" plus idDb selects the entry used for windows, and "5|"
                            ' plus idDb the entry used for doors. When a key is absent, the
                            ' variable is reset to Nothing.
                            cod1 = cod1info & "|" & GliStrutCopia(contan).idDb.ToString
                            cod2 = cod2 & "|" & GliStrutCopia(contan).idDb.ToString

                            If clGlobal.prog.IstanzaProprieta.DizionarioStrutture.ContainsKey(cod1) Then
                                infiss = clGlobal.prog.IstanzaProprieta.DizionarioStrutture(cod1)
                            Else
                                infiss = Nothing
                            End If

                            If clGlobal.prog.IstanzaProprieta.DizionarioStrutture.ContainsKey(cod2) Then
                                operazioneCh = clGlobal.prog.IstanzaProprieta.DizionarioStrutture(cod2)
                            Else
                                operazioneCh = Nothing
                            End If

                            Dim problem As IfcOpeningElement = Nothing
                            ' A plain rectangular opening is cut unless the entry is marked
                            ' non-rectangular and is not of type MaggiorRespingenza. In that case
                            ' the outer and inner polygons of the entry are passed with a scale of
                            ' 1000.
                            If (infiss.FinestraNonRettangolare = False) OrElse (infiss.PrimoGeo.Tipo = Finestra.E_TIPO_FINESTRA.MaggiorRespingenza) Then
                                problem = CreateOpening(mur, GliStrutCopia(contan).Nome, p2, tickn, hs1, p1, hs2)
                            Else
                                problem = CreateOpening(mur, GliStrutCopia(contan).Nome, p2, tickn, hs1, p1, hs2,
                                                        infiss.poligonoesterno, infiss.poligoniinterni, 1000)
                            End If
                            ' Only E_FINESTRA openings receive a window. Every other opening type
                            ' receives a door.
                            If GliStrutCopia(contan).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Then

                                LisFin = collezioneFinestre.Find(CInt(GliStrutCopia(contan).idDb))
                                ' The frame depth is the largest of the four frame thicknesses
                                ' divided by 100, and CreateWindow later multiplies it by 1000.
                                ' For example, thicknesses of 8, 6, 7 and 7 give 0.08, which is
                                ' passed as 80.
                                Dim spss As Single = Math.Max(LisFin.primoGeometria.SpessSup, LisFin.primoGeometria.SpessInf)
                                spss = Math.Max(spss, LisFin.primoGeometria.SpessLatSinistro)
                                spss = Math.Max(spss, LisFin.primoGeometria.SpessLatDestro)
                                spss = spss / 100

                                ' The divider depth is profondita_telaio times 10, with 50 used
                                ' when that comes out as zero. For example, 7 gives 70.
                                Dim spssdivisorie As Double = 1000 * LisFin.primoGeometria.profondita_telaio / 100
                                If spssdivisorie = 0 Then spssdivisorie = 50

                                Dim fshadingcf As Double
                                ' The ratio Ag/Af is passed to the window, and a zero Af gives 1
                                ' instead of a division by zero. For example, Ag 1.2 and Af 1.5
                                ' give 0.8.
                                If infiss.PrimoGeo.Af = 0 Then
                                    fshadingcf = 1

                                Else

                                    fshadingcf = infiss.PrimoGeo.Ag / infiss.PrimoGeo.Af
                                End If
                                'vettore esterno
                                If (infiss.FinestraNonRettangolare = False) OrElse (infiss.PrimoGeo.Tipo = Finestra.E_TIPO_FINESTRA.MaggiorRespingenza) Then
                                    ' Crossing the wall direction (Dx,Dy,0) with the z axis gives
                                    ' (Dy,-Dx,0), the normal on the right of the wall. A negative
                                    ' dot product with VersoreEsterno means the exterior lies on
                                    ' the left. For example, direction (1,0) gives (0,-1), and
                                    ' exterior (0,1) then yields -1, so versoFinestra is True.
                                    Dim ver As WW.Math.Vector3D = WW.Math.Vector3D.CrossProduct(New WW.Math.Vector3D(Contorno.Versore_Dx, Contorno.Versore_Dy, 0), New WW.Math.Vector3D(0, 0, 1))
                                    Dim versoest As Double = WW.Math.Vector3D.DotProduct(ver, New WW.Math.Vector3D(Contorno.VersoreEsterno.X, Contorno.VersoreEsterno.Y, 0))

                                    versoFinestra = (versoest < 0)
                                    ' The rectangular overload receives the frame, divider and
                                    ' side thicknesses, each stored value times 10, together with
                                    ' the wall's placement and direction.
                                    Dim win As IfcWindow = CreateWindow(level, problem, mur, GliStrutCopia(contan).Codice & " " & GliStrutCopia(contan).Nome, p2, tickn, hs1, GliStrutCopia(contan).Finestra_Allineamento_UserInput * 1000, CInt(LisFin.primoGeometria.NDivOrizz), CInt(LisFin.primoGeometria.NDivVert), spssdivisorie, spss * 1000, LisFin.primoGeometria.SpessDivVert * 1000 / 100, LisFin.primoGeometria.SpessDivOrizz * 1000 / 100, LisFin.primoGeometria.SpessLatSinistro * 1000 / 100, LisFin.primoGeometria.SpessLatDestro * 1000 / 100,
                                                LisFin.primoGeometria.SpessSup * 1000 / 100, LisFin.primoGeometria.SpessInf * 1000 / 100, versoFinestra, infiss.U, fshadingcf, infiss.Nome, posz_local, vector_local)
                                Else

                                    ' versoFinestra is computed here from this wall as well.
                                    Dim ver As WW.Math.Vector3D = WW.Math.Vector3D.CrossProduct(New WW.Math.Vector3D(Contorno.Versore_Dx, Contorno.Versore_Dy, 0), New WW.Math.Vector3D(0, 0, 1))
                                    Dim versoest As Double = WW.Math.Vector3D.DotProduct(ver, New WW.Math.Vector3D(Contorno.VersoreEsterno.X, Contorno.VersoreEsterno.Y, 0))
                                    versoFinestra = (versoest < 0)
                                    ' The polygon overload receives the entry's outer and inner
                                    ' polygons with a scale of 1000 in place of the wall placement
                                    ' and direction.
                                    Dim win As IfcWindow = CreateWindow(level, problem, mur, GliStrutCopia(contan).Codice & " " & GliStrutCopia(contan).Nome, p2, tickn, hs1, GliStrutCopia(contan).Finestra_Allineamento_UserInput * 1000, CInt(LisFin.primoGeometria.NDivOrizz), CInt(LisFin.primoGeometria.NDivVert), spssdivisorie, spss * 1000, LisFin.primoGeometria.SpessDivVert * 1000 / 100, LisFin.primoGeometria.SpessDivOrizz * 1000 / 100, LisFin.primoGeometria.SpessLatSinistro * 1000 / 100, LisFin.primoGeometria.SpessLatDestro * 1000 / 100,
                                                LisFin.primoGeometria.SpessSup * 1000 / 100, LisFin.primoGeometria.SpessInf * 1000 / 100, versoFinestra, infiss.poligonoesterno, infiss.poligoniinterni, 1000, infiss.U, fshadingcf, infiss.Nome)

                                End If

                            Else
                                Dim UDoor As Double
                                Dim nomePorta As String
                                ' The door's value comes from the Spessore of the catalogue entry,
                                ' taken unchanged because it is multiplied and then divided by
                                ' 1000. The door's name also comes from the catalogue. The same KS
                                ' or KA rule as for walls chooses which catalogue is searched.
                                If GliStrutCopia(contan).TabellaDB.ToUpper = "KS" Or GliStrutCopia(contan).TabellaDB.ToUpper = "KA" Then
                                    lSot2 = collezioneOpache.Find(GliStrutCopia(contan).idDb)
                                    UDoor = 1000 * lSot2.Spessore / 1000
                                    nomePorta = lSot2.Nome
                                Else
                                    LisPrec = collezionePrecalcolate.Find(CInt(GliStrutCopia(contan).idDb))
                                    UDoor = 1000 * LisPrec.Spessore / 1000
                                    nomePorta = LisPrec.Nome
                                End If
                                ' A zero value falls back to 50, matching the fallback used for
                                ' the window divider depth.
                                If UDoor = 0 Then UDoor = 50
                                ' The door is hosted by the same opening and wall, with the signed
                                ' tickn and the U value and outline taken from operazioneCh.
                                Dim door As IfcDoor = CreateDoor(level, problem, mur, GliStrutCopia(contan).Codice & " " & GliStrutCopia(contan).Nome, p2, tickn, hs1, GliStrutCopia(contan).Finestra_Allineamento_UserInput * 1000, 0, 0, UDoor, tickn, 0, 0, operazioneCh.U, operazioneCh.poligonoesterno, nomePorta)
                            End If
                        Next
                        ' Pos goes back to its value before the wall, so that the next structure
                        ' is not lifted by Hamin.
                        Pos -= Hamin
                    ' Foundations, side ceilings and attic roofs resolve their layers the same way
                    ' walls do, except that DisperdeVerso is not copied.
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Platea, ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SoffittoTer, ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.TettoAtt
                        Dim prec As Opaca = Nothing
                        If Contorno.TabellaDB.ToUpper = "KS" Or Contorno.TabellaDB.ToUpper = "KA" Then
                            LisOpaca = collezioneOpache.Find(Contorno.idDb)
                            If LisOpaca IsNot Nothing Then
                                prec = LisOpaca
                            End If

                        Else
                            LisSottoPrec = collezionePrecalcolate.Find(CInt(Contorno.idDb))
                            If LisSottoPrec IsNot Nothing Then
                                prec = New Opaca
                                prec.Nome = Contorno.Nome
                                lmatOpaca = New Materiale
                                lmatOpaca.Nome = LisSottoPrec.Nome
                                lmatOpaca.Spessore = Contorno.Spessore * 1000
                                lmatOpaca.Lambda = LisSottoPrec.U * lmatOpaca.Spessore / 1000
                                lmatOpaca.LambdaM = lmatOpaca.Lambda
                                lmatOpaca.M = 0
                                lmatOpaca.Capacita = LisSottoPrec.Capacita
                                lmatOpaca.Ro = 0
                                prec.Materiali.Add(lmatOpaca)
                            End If
                        End If
                        If prec Is Nothing Then
                            prec = New Opaca
                            prec.Nome = Contorno.Nome
                            lmatOpaca = New Materiale
                            lmatOpaca.Nome = Contorno.Nome
                            lmatOpaca.Spessore = Contorno.Spessore * 1000
                            lmatOpaca.Lambda = 0
                            lmatOpaca.LambdaM = 0
                            lmatOpaca.M = 0
                            lmatOpaca.Capacita = 0
                            lmatOpaca.Ro = 0
                            prec.Materiali.Add(lmatOpaca)
                        End If


                        ' Slabs lie at Pos. A SoffittoTer is raised to the top of the level minus
                        ' its own thickness. For example, Pos 0, hPav 0.3, hSof 0.3, hNetta 2.7
                        ' and Spessore 0.3 give 3000 mm.
                        Altezza = Pos * 1000

                        Select Case Contorno.Tipo
                            Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SoffittoTer
                                Altezza = Altezza + (lLivello.hPav + lLivello.hSof + lLivello.hNetta - Contorno.Spessore) * 1000
                        End Select

                        listpoint.Clear()
                        ' Every vertex of the plan polygon is set at the same height, so the slab
                        ' is flat.
                        Dim poly As WW.Math.Geometry.Polygon2D = Contorno.Grafica.GetPoligono
                        For l As Integer = 0 To poly.Count - 1
                            listpoint.Add(New Point3D(poly(l).X * 1000, poly(l).Y * 1000, Altezza))
                        Next
                        Dim tickslabwall As Single = Contorno.Spessore * 1000
                        prec = PurgaStrati(prec)
                        ' The last flag is True only for SoffittoTer, and the slab name joins
                        ' Codice and Nome.
                        Dim trafo As IfcSlab = CreateSlab(level, Contorno.Codice & " " & Contorno.Nome, listpoint, tickslabwall, prec, False, Contorno.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.SoffittoTer)
                    ' Pitched roofs use the same layer resolution. Each vertex keeps its own Z,
                    ' added to the eaves base Pos + hPav + hNetta. For example, Pos 0, hPav 0.3,
                    ' hNetta 2.7 and a vertex Z of 1.5 give 4500 mm.
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Tetto
                        Dim prec As Opaca = Nothing
                        If Contorno.TabellaDB.ToUpper = "KS" Or Contorno.TabellaDB.ToUpper = "KA" Then
                            LisOpaca = collezioneOpache.Find(Contorno.idDb)
                            If LisOpaca IsNot Nothing Then
                                prec = LisOpaca
                            End If

                        Else
                            LisSottoPrec = collezionePrecalcolate.Find(CInt(Contorno.idDb))
                            If LisSottoPrec IsNot Nothing Then
                                prec = New Opaca
                                prec.Nome = Contorno.Nome
                                lmatOpaca = New Materiale
                                lmatOpaca.Nome = LisSottoPrec.Nome
                                lmatOpaca.Spessore = Contorno.Spessore * 1000
                                lmatOpaca.Lambda = LisSottoPrec.U * lmatOpaca.Spessore / 1000
                                lmatOpaca.LambdaM = lmatOpaca.Lambda
                                lmatOpaca.M = 0
                                lmatOpaca.Capacita = LisSottoPrec.Capacita
                                lmatOpaca.Ro = 0
                                prec.Materiali.Add(lmatOpaca)
                            End If
                        End If
                        If prec Is Nothing Then
                            prec = New Opaca
                            prec.Nome = Contorno.Nome
                            lmatOpaca = New Materiale
                            lmatOpaca.Nome = Contorno.Nome
                            lmatOpaca.Spessore = Contorno.Spessore * 1000
                            lmatOpaca.Lambda = 0
                            lmatOpaca.LambdaM = 0
                            lmatOpaca.M = 0
                            lmatOpaca.Capacita = 0
                            lmatOpaca.Ro = 0
                            prec.Materiali.Add(lmatOpaca)
                        End If

                        Altezza = (Pos + lLivello.hPav + lLivello.hNetta) * 1000
                        listpoint.Clear()

                        Dim poly As WW.Math.Geometry.Polygon3D = Contorno.Grafica.GetPoligono3D(0, 0)
                        For l As Integer = 0 To poly.Count - 1
                            listpoint.Add(New Point3D(poly(l).X * 1000, poly(l).Y * 1000, Altezza + poly(l).Z * 1000))
                        Next
                        Dim tickslabwall As Single = Contorno.Spessore * 1000
                        prec = PurgaStrati(prec)
                        ' Unlike the other slabs, the roof is named with Nome alone.
                        Dim trafo As IfcSlab = CreateSlab(level, Contorno.Nome, listpoint, tickslabwall, prec, False, False)
                    ' The space outline is drawn at floor level Pos + hPav. The value passed
                    ' separately afterwards is brought back to Pos, and the space is given the
                    ' height hNetta. For example, Pos 3.0 and hPav 0.3 give outline points at 3300
                    ' and pass 3000.
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Piano
                        'piano temporaneo che contiene la geometria dello spazio
                        Altezza = (Pos + lLivello.hPav) * 1000
                        listpoint.Clear()
                        Dim poly As WW.Math.Geometry.Polygon2D = Contorno.Grafica.GetPoligono
                        For l As Integer = 0 To poly.Count - 1
                            listpoint.Add(New Point3D(poly(l).X * 1000, poly(l).Y * 1000, Altezza))
                        Next
                        Altezza = Altezza - (lLivello.hPav * 1000)

                        Dim spazio As IfcSpace = CreateSpace(level, Contorno.Codice, listpoint, (lLivello.hNetta) * 1000, Contorno.SuperficieUtile, Contorno.VolumeNetto, Contorno, 1000, Altezza)

                    ' A line marker becomes a thin strip 0.02 m to each side of the line, 40 mm
                    ' wide in total. It is 20 mm high and placed at Pos.
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Testalinea
                        Dim arraypoint As New System.Collections.Generic.List(Of Point3D)
                        Dim versdy As Double = Contorno.Versore_Dy
                        Dim versdx As Double = -Contorno.Versore_Dx
                        arraypoint.Add(New devDept.Geometry.Point3D((Contorno.Grafica.punti(0).X + 0.02F * versdy) * 1000, (Contorno.Grafica.punti(0).Y + 0.02F * versdx) * 1000, 0))
                        arraypoint.Add(New devDept.Geometry.Point3D((Contorno.Grafica.punti(0).X - 0.02F * versdy) * 1000, (Contorno.Grafica.punti(0).Y - 0.02F * versdx) * 1000, 0))
                        arraypoint.Add(New devDept.Geometry.Point3D((Contorno.Grafica.punti(1).X - 0.02F * versdy) * 1000, (Contorno.Grafica.punti(1).Y - 0.02F * versdx) * 1000, 0))
                        arraypoint.Add(New devDept.Geometry.Point3D((Contorno.Grafica.punti(1).X + 0.02F * versdy) * 1000, (Contorno.Grafica.punti(1).Y + 0.02F * versdx) * 1000, 0))
                        dx1 = arraypoint(0).X
                        dy1 = arraypoint(0).Y
                        Dim proxy2 As IfcBuildingElementProxy = CreateProxyPT(level, Contorno.Nome, arraypoint, 0.02F * 1000.0, New Point3D(dx1, dy1, (Pos) * 1000))
                    ' A point marker becomes a diamond whose corners are 0.02 m from the point.
                    ' Its height is ValoreManualeUtente when that value is positive, and otherwise
                    ' the storey height Hs.
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Punto
                        Dim arraypoint As New System.Collections.Generic.List(Of Point3D)
                        arraypoint.Add(New devDept.Geometry.Point3D((Contorno.Grafica.punti(0).X + 0.02F) * 1000, (Contorno.Grafica.punti(0).Y) * 1000, 0))
                        arraypoint.Add(New devDept.Geometry.Point3D((Contorno.Grafica.punti(0).X) * 1000, (Contorno.Grafica.punti(0).Y + 0.02F) * 1000, 0))
                        arraypoint.Add(New devDept.Geometry.Point3D((Contorno.Grafica.punti(0).X - 0.02F) * 1000, (Contorno.Grafica.punti(0).Y) * 1000, 0))
                        arraypoint.Add(New devDept.Geometry.Point3D((Contorno.Grafica.punti(0).X) * 1000, (Contorno.Grafica.punti(0).Y - 0.02F) * 1000, 0))
                        dx1 = arraypoint(0).X
                        dy1 = arraypoint(0).Y
                        If Contorno.ValoreManualeUtente > 0 Then
                            Dim proxy4 As IfcBuildingElementProxy = CreateProxyPT(level, Contorno.Nome, arraypoint, Contorno.ValoreManualeUtente * 1000, New Point3D(dx1, dy1, (Pos) * 1000))
                        Else
                            Dim proxy4 As IfcBuildingElementProxy = CreateProxyPT(level, Contorno.Nome, arraypoint, Hs * 1000, New Point3D(dx1, dy1, (Pos) * 1000))
                        End If
                    ' No IFC entity is created for this type or for any of the types handled
                    ' below.
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.tessuto
                        'non c'è da nessuna parte nel join 3 sigle TES.. soletta c'è tutta una casistica per i casi che non non riconosco per il 
                        'caso delle pareti e finestra 
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA, ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.EstTer, ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.EstTerP
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Estivo
                        'Estivo non c'è niente nel join agf_strutture. Vengono mostrate solo le stsolette 
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Invernale
                        'non è presente in agf_strutture ne sono presenti prcodenze 
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.TraveTer
                        'in agf_internostrutture non esiste T_T è T_I per cui cerco in agf_strutture non ho una variabile travepre 
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Vespaio
                        'non renderizzato neppure a video e nel join  
                End Select
            Next




            ' With fixed elevations, Pos moves up by the floor build-up plus the net height after
            ' each level. For example, hPav 0.3 and hNetta 2.7 put the next level at 3.0 m above
            ' the previous one. With free elevations, Pos is reset from each level's Quota
            ' instead.
            If lEdificio.QuoteLibere = False Then
                Pos += (lLivello.hPav + lLivello.hNetta)
            End If
        Next

        ' The model is written once, after every level has been processed.
        Save(FileName)

    End Sub
End Class
