' Builds the snap aids for the plan editor: it computes snap points where unlocked wall rectangles
' on one level cross, splits each wall's two long edges at those points into segments, and sets
' the building's snap switches from the current drawing mode. Snap_calcolaIntersezioniFraiMuri2
' appends to the shared pPuntiOggetti list and then reads that same list back to rebuild
' pSegmentiMuri, so the point pass must finish before the segment pass. Snap_SegmentoEsiste reads
' pSegmentiMuri while it is being filled. Snap_SelezionaInBaseAlModo depends on Snap_GetId to pick
' the saved snap profile for p_Modo. Separate helpers look up a structure's database record, and
' load and resize a polygon outline from a CAD file.
Imports System.Data.SqlServerCe
Imports System.Math
Imports System.IO
Imports TERMOLOG.Archivi

Imports Bralerex.XCAD2D

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Returns the project's database record for a graphic structure, using the structure's table
    ''' name to find its type code and its idDb as the key. It returns Nothing when the table name
    ''' is unknown, and also when an error is swallowed by Resume Next.
    ''' </summary>
    Private Function Disegna_dammiStrutturaDB(ByVal stru As Archivi.ElementiGrafici.Struttura) As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
        On Error Resume Next
        Dim identificativoPadre As Integer

        Disegna_dammiStrutturaDB = Nothing
        ' Dictionary.ContainsKey throws on a Nothing key, so the name is set to "" first. This
        ' changes the caller's structure object as a side effect.
        If stru.TabellaDB Is Nothing Then stru.TabellaDB = ""
        ' If the table name has no entry in dizioTipiTabelle, the function ends with the Nothing
        ' assigned above.
        If dizioTipiTabelle.ContainsKey(stru.TabellaDB) Then
            Dim CTpadre As Integer = dizioTipiTabelle.Item(stru.TabellaDB)
            identificativoPadre = stru.idDb
            Return progettoCorrente.IstanzaProprieta.GetStruttura(CTpadre, identificativoPadre, False)
        End If
    End Function


    ''' <summary>
    ''' Replaces poligono with a new polygon built from the first LinearPath in a CAD file, shifted
    ''' so the centre of the drawing's bounding box sits at the origin. If the file is missing, the
    ''' caller gets an empty polygon.
    ''' </summary>
    Private Sub generaPoligoniAlbero2(ByVal modelloAlbero As String, ByRef poligono As WW.Math.Geometry.Polygon2D)
        poligono = New WW.Math.Geometry.Polygon2D
        If File.Exists(modelloAlbero) Then
            ' Eyeshot's ReadAutodesk reader parses the file, and DoWork runs the read before
            ' Entities is used below.
            Dim reader As New devDept.Eyeshot.Translators.ReadAutodesk(modelloAlbero, Nothing, False, True)
            reader.DoWork()

            Dim max_x, min_x As Double
            Dim max_y, min_y As Double
            ' The extremes start at opposite limits, so the first vertex read sets both the
            ' maximum and the minimum.
            max_x = Double.MinValue
            min_x = Double.MaxValue
            max_y = Double.MinValue
            min_y = Double.MaxValue

            For i = 0 To reader.Entities.Length - 1

                ' Entities without a vertex array are skipped, so the box covers only entities
                ' that have vertices, across the whole file.
                If Not IsNothing(reader.Entities(i).Vertices) Then

                    For j = 0 To reader.Entities(i).Vertices.Length - 1
                        If reader.Entities(i).Vertices(j).X > max_x Then max_x = reader.Entities(i).Vertices(j).X
                        If reader.Entities(i).Vertices(j).Y > max_y Then max_y = reader.Entities(i).Vertices(j).Y
                        If reader.Entities(i).Vertices(j).X < min_x Then min_x = reader.Entities(i).Vertices(j).X
                        If reader.Entities(i).Vertices(j).Y < min_y Then min_y = reader.Entities(i).Vertices(j).Y
                    Next
                End If
            Next
            Dim dim_x, dim_y As Double
            dim_x = max_x - min_x
            dim_y = max_y - min_y

            ' The box above spans every entity, but only the vertices of the first LinearPath
            ' become polygon points.
            For i = 0 To reader.Entities.Length - 1
                If TypeOf reader.Entities(i) Is devDept.Eyeshot.Entities.LinearPath Then
                    For j = 0 To reader.Entities(i).Vertices.Length - 1
                        ' max - dim/2 is the box centre. With min_x 2 and max_x 8, dim_x is 6 and
                        ' the offset is 5, so x 2 maps to -3 and x 8 maps to 3.
                        poligono.Add(New WW.Math.Point2D(reader.Entities(i).Vertices(j).X - (max_x - dim_x / 2), reader.Entities(i).Vertices(j).Y - (max_y - dim_y / 2)))
                    Next
                    ' Stops after the first LinearPath, so any later outlines in the file are
                    ' ignored.
                    Exit For
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns a new polygon scaled about the origin so that its larger bounding-box side equals
    ''' diametro. The input is left unchanged, and an empty input gives an empty result.
    ''' </summary>
    Private Function scalaPoligonoAlbero(ByVal poligono As WW.Math.Geometry.Polygon2D, ByVal diametro As Double) As WW.Math.Geometry.Polygon2D
        Dim poligonoScalato As New WW.Math.Geometry.Polygon2D
        Dim max_x, min_x As Double
        Dim max_y, min_y As Double
        max_x = Double.MinValue
        min_x = Double.MaxValue
        max_y = Double.MinValue
        min_y = Double.MaxValue
        For i = 0 To poligono.Count - 1

            If poligono.Item(i).X > max_x Then max_x = poligono.Item(i).X
            If poligono.Item(i).Y > max_y Then max_y = poligono.Item(i).Y
            If poligono.Item(i).X < min_x Then min_x = poligono.Item(i).X
            If poligono.Item(i).Y < min_y Then min_y = poligono.Item(i).Y


        Next
        Dim dim_x, dim_y As Double
        Dim scala As Double
        dim_x = max_x - min_x
        dim_y = max_y - min_y

        ' The larger side sets the ratio, so the shape keeps its proportions. A 4 x 2 box with
        ' diametro 10 gives scala 2.5, which makes it 10 x 5.
        If dim_x > dim_y Then
            scala = diametro / dim_x
        Else
            scala = diametro / dim_y
        End If

        ' Each coordinate is multiplied as it is, so scaling is about the origin. A polygon
        ' centred by generaPoligoniAlbero2 stays centred.
        For i = 0 To poligono.Count - 1
            poligonoScalato.Add(New WW.Math.Point2D(poligono.Item(i).X * scala, poligono.Item(i).Y * scala))

        Next

        Return poligonoScalato
    End Function

    ''' <summary>
    ''' Adds wall-crossing snap points for one level to pPuntiOggetti. When anchesegmenti is set, it
    ''' also adds each wall's corners and rebuilds pSegmentiMuri with every wall edge split at the
    ''' points that lie on it. Errors are swallowed by Resume Next.
    ''' </summary>
    Private Sub Snap_calcolaIntersezioniFraiMuri2(ByVal anchesegmenti As Boolean, ByVal livello As Integer)
        On Error Resume Next
        ' GetIntersectionParameters fills these arrays. They have indices 0 to 10, and only index
        ' 0 is read.
        Const MAXPARAMETER As Integer = 10
        Dim param1(MAXPARAMETER) As Double : Dim param2(MAXPARAMETER) As Double
        Dim startX As WW.Math.Point2D
        Dim endX As WW.Math.Point2D
        Dim startY As WW.Math.Point2D
        Dim endY As WW.Math.Point2D
        ' The wall list and the eight caches are parallel. Each cache key equals the wall's index
        ' in strutAllineamento, so lookups by loop index below match the right wall.
        Dim strutAllineamento As List(Of Archivi.ElementiGrafici.Struttura) = New List(Of Archivi.ElementiGrafici.Struttura)
        Dim Cacheystartx As Dictionary(Of Integer, WW.Math.Point2D) = New Dictionary(Of Integer, WW.Math.Point2D)
        Dim Cacheyendx As Dictionary(Of Integer, WW.Math.Point2D) = New Dictionary(Of Integer, WW.Math.Point2D)
        Dim Cacheystarty As Dictionary(Of Integer, WW.Math.Point2D) = New Dictionary(Of Integer, WW.Math.Point2D)
        Dim Cacheyendy As Dictionary(Of Integer, WW.Math.Point2D) = New Dictionary(Of Integer, WW.Math.Point2D)
        Dim idt As Integer
        Dim neweXstart As WW.Math.Geometry.Segment2D = Nothing
        Dim neweYstart As WW.Math.Geometry.Segment2D = Nothing
        Dim cacheX As Dictionary(Of Integer, WW.Math.Geometry.Segment2D) = New Dictionary(Of Integer, WW.Math.Geometry.Segment2D)
        Dim cacheY As Dictionary(Of Integer, WW.Math.Geometry.Segment2D) = New Dictionary(Of Integer, WW.Math.Geometry.Segment2D)
        Dim parametroInterz1End2, parametroInterz1Start2 As Double
        Dim Coordpuntointerz As WW.Math.Point2D
        Dim strut1 As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Dim interz1End2, interz1Start2 As WW.Math.Geometry.Segment2D

        Dim strut2 As Archivi.ElementiGrafici.Struttura
        Dim tstart1, tend1, tstart2, tend2 As WW.Math.Point2D
        Dim newege1 As WW.Math.Geometry.Segment2D
        Dim newed1 As WW.Math.Geometry.Segment2D


        For i = 0 To pEdificio.Livelli(livello).Strutture.Count - 1
            Dim stru As Archivi.ElementiGrafici.Struttura
            stru = pEdificio.Livelli(livello).Strutture(i)


            ' Only wall rectangles that are not locked take part. Every other structure type is
            ' ignored.
            If stru.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.RETTANGOLO_PARETE AndAlso Not stru.Grafica.Bloccato Then


                ' GetVertex2 returns four points by reference. startX-endX and startY-endY are
                ' used as the wall's two long edges.
                stru.GetVertex2(startX, endX, startY, endY, False)
                ' The key is taken before the wall is appended, so key n belongs to the wall at
                ' list position n.
                idt = strutAllineamento.Count


                Cacheystartx.Add(idt, startX)
                Cacheyendx.Add(idt, endX)
                Cacheystarty.Add(idt, startY)
                Cacheyendy.Add(idt, endY)
                neweXstart = New WW.Math.Geometry.Segment2D(startX, endX)
                neweYstart = New WW.Math.Geometry.Segment2D(startY, endY)
                cacheX.Add(idt, neweXstart)
                cacheY.Add(idt, neweYstart)
                stru = Nothing
                strutAllineamento.Add(pEdificio.Livelli(livello).Strutture(i))
            End If
        Next
        ' First pass: collects corners and edge crossings for every ordered pair of distinct
        ' walls.
        For i = 0 To strutAllineamento.Count - 1
            strut1 = strutAllineamento(i)
            startX = Cacheystartx.Item(i)
            endX = Cacheyendx.Item(i)
            startY = Cacheystarty.Item(i)
            endY = Cacheyendy.Item(i)
            interz1End2 = cacheX.Item(i)
            interz1Start2 = cacheY.Item(i)
            ' The four edge endpoints become snap points only when segments are requested.
            If anchesegmenti Then
                pPuntiOggetti.Add(New PointF(startX.X, startX.Y))
                pPuntiOggetti.Add(New PointF(endX.X, endX.Y))
                pPuntiOggetti.Add(New PointF(startY.X, startY.Y))
                pPuntiOggetti.Add(New PointF(endY.X, endY.Y))
            End If
            For i2 = 0 To strutAllineamento.Count - 1
                ' The pairs are ordered, so each crossing is found from both walls' sides and
                ' added twice. The sorted lists later drop duplicates by distance.
                If Not i = i2 Then
                    strut2 = strutAllineamento(i2)
                    tstart1 = Cacheystartx.Item(i2)
                    tend1 = Cacheyendx.Item(i2)
                    tstart2 = Cacheystarty.Item(i2)
                    tend2 = Cacheyendy.Item(i2)
                    newege1 = cacheX.Item(i2)
                    newed1 = cacheY.Item(i2)

                    ' Each of wall i's two edges is tested against both edges of wall i2. The
                    ' point is Start + t*Delta on wall i's edge: from (0,0) to (10,0) with t 0.3,
                    ' that gives (3,0).
                    If WW.Math.Geometry.Segment2D.GetIntersectionParameters(interz1End2, newege1, param1, param2) Then
                        parametroInterz1End2 = param1(0)
                        Coordpuntointerz = interz1End2.Start + parametroInterz1End2 * interz1End2.GetDelta()
                        pPuntiOggetti.Add(New PointF(Coordpuntointerz.X, Coordpuntointerz.Y))
                    End If
                    If WW.Math.Geometry.Segment2D.GetIntersectionParameters(interz1End2, newed1, param1, param2) Then
                        parametroInterz1End2 = param1(0)
                        Coordpuntointerz = interz1End2.Start + parametroInterz1End2 * interz1End2.GetDelta()
                        pPuntiOggetti.Add(New PointF(Coordpuntointerz.X, Coordpuntointerz.Y))
                    End If
                    If WW.Math.Geometry.Segment2D.GetIntersectionParameters(interz1Start2, newege1, param1, param2) Then
                        parametroInterz1Start2 = param1(0)
                        Coordpuntointerz = interz1Start2.Start + parametroInterz1Start2 * interz1Start2.GetDelta()
                        pPuntiOggetti.Add(New PointF(Coordpuntointerz.X, Coordpuntointerz.Y))
                    End If
                    If WW.Math.Geometry.Segment2D.GetIntersectionParameters(interz1Start2, newed1, param1, param2) Then
                        parametroInterz1Start2 = param1(0)
                        Coordpuntointerz = interz1Start2.Start + parametroInterz1Start2 * interz1Start2.GetDelta()
                        pPuntiOggetti.Add(New PointF(Coordpuntointerz.X, Coordpuntointerz.Y))
                    End If
                End If
            Next

        Next
        ' Without segments, the work stops after the snap points are added.
        If Not anchesegmenti Then Exit Sub
        '"aperto" vado a generare i segmenti che fra intersezioni e punti derivati congiungono i 2 segmenti finiti del muro
        Dim listaSortBase As SortedList(Of Single, WW.Math.Point2D) = New SortedList(Of Single, WW.Math.Point2D)
        Dim listaSortSpond As SortedList(Of Single, WW.Math.Point2D) = New SortedList(Of Single, WW.Math.Point2D)
        ' The segment list is rebuilt from scratch on each call, unlike pPuntiOggetti, which is
        ' only appended to.
        pSegmentiMuri = New List(Of WW.Math.Geometry.Segment2D)
        For i = 0 To strutAllineamento.Count - 1
            strut1 = strutAllineamento(i)
            startX = Cacheystartx.Item(i)
            endX = Cacheyendx.Item(i)
            startY = Cacheystarty.Item(i)
            endY = Cacheyendy.Item(i)
            interz1End2 = cacheX.Item(i)
            interz1Start2 = cacheY.Item(i)
            'inserisco nella listasort tutti i punti che sono sul segmento
            'pos 0.0 inizio, pos distanza fine
            listaSortBase.Clear()
            listaSortSpond.Clear()
            ' Every snap point is tested, including corners of other walls and points left from
            ' earlier calls.
            For i2 = 0 To pPuntiOggetti.Count - 1
                Dim pTemp As New WW.Math.Point2D(pPuntiOggetti(i2).X, pPuntiOggetti(i2).Y)
                Dim dummy1 As Double
                ' A point counts as lying on the edge if it is within 0.001. The same tolerance
                ' decides whether it matches an endpoint.
                If Abs(interz1End2.GetDistance(pTemp)) < 0.001 Then
                    ' Points at either endpoint are skipped here because the endpoints are added
                    ' below at keys 0 and distanza.
                    If Not (Abs(pTemp.X - interz1End2.Start.X) < 0.001 And Abs(pTemp.Y - interz1End2.Start.Y) < 0.001) Then
                        If Not (Abs(pTemp.X - interz1End2.End.X) < 0.001 And Abs(pTemp.Y - interz1End2.End.Y) < 0.001) Then
                            dummy1 = Sqrt((pTemp.X - interz1End2.Start.X) ^ 2 + (pTemp.Y - interz1End2.Start.Y) ^ 2)
                            ' A second point at the same distance is dropped, which collapses the
                            ' duplicate crossings from both pair orders.
                            If Not (listaSortBase.ContainsKey(dummy1)) Then listaSortBase.Add(dummy1, pTemp)
                        End If
                    End If
                End If
                If Abs(interz1Start2.GetDistance(pTemp)) < 0.001 Then
                    If Not (Abs(pTemp.X - interz1Start2.Start.X) < 0.001 And Abs(pTemp.Y - interz1Start2.Start.Y) < 0.001) Then
                        If Not (Abs(pTemp.X - interz1Start2.End.X) < 0.001 And Abs(pTemp.Y - interz1Start2.End.Y) < 0.001) Then
                            dummy1 = Sqrt((pTemp.X - interz1Start2.Start.X) ^ 2 + (pTemp.Y - interz1Start2.Start.Y) ^ 2)
                            If Not (listaSortSpond.ContainsKey(dummy1)) Then listaSortSpond.Add(dummy1, pTemp)
                        End If
                    End If
                End If
            Next
            ' The edge length is stored as Single to match the list's key type.
            Dim distanza As Single = Sqrt((interz1End2.End.X - interz1End2.Start.X) ^ 2 + (interz1End2.End.Y - interz1End2.Start.Y) ^ 2)
            listaSortBase.Add(0.0, interz1End2.Start) : listaSortBase.Add(distanza, interz1End2.End)
            Dim primoinlista As Boolean = False
            Dim PTempBase As WW.Math.Point2D


            ' Consecutive sorted points become segments. Keys 0, 3, 7 and 10 give 0-3, 3-7 and
            ' 7-10. The first entry only sets the starting point.
            For Each dra In listaSortBase
                If primoinlista Then
                    Dim segTempBase As New WW.Math.Geometry.Segment2D(PTempBase, dra.Value)
                    ' Segments already present, including ones added for other walls, are not
                    ' added again.
                    If Not (Snap_SegmentoEsiste(segTempBase)) Then
                        pSegmentiMuri.Add(segTempBase)
                    End If

                End If
                primoinlista = True
                PTempBase = dra.Value
            Next


            ' The same split is applied to the wall's second edge.
            distanza = Sqrt((interz1Start2.End.X - interz1Start2.Start.X) ^ 2 + (interz1Start2.End.Y - interz1Start2.Start.Y) ^ 2)
            listaSortSpond.Add(0.0, interz1Start2.Start) : listaSortSpond.Add(distanza, interz1Start2.End)

            primoinlista = False
            PTempBase = Nothing
            Dim PTempSpond As WW.Math.Point2D
            PTempSpond = Nothing
            For Each dra In listaSortSpond
                If primoinlista Then
                    Dim segTempSpond As New WW.Math.Geometry.Segment2D(PTempSpond, dra.Value)
                    If Not (Snap_SegmentoEsiste(segTempSpond)) Then
                        pSegmentiMuri.Add(segTempSpond)
                    End If

                End If
                primoinlista = True
                PTempSpond = dra.Value


            Next
            ' Joins the first edge's start to the second edge's end, and its end to the second
            ' edge's start. This closes the wall's short sides, which are not split.
            Dim segPrimoTempBase As New WW.Math.Geometry.Segment2D(interz1End2.Start, interz1Start2.End)
            Dim segPrimoTempSpond As New WW.Math.Geometry.Segment2D(interz1End2.End, interz1Start2.Start)
            If Not (Snap_SegmentoEsiste(segPrimoTempBase)) Then pSegmentiMuri.Add(segPrimoTempBase)
            If Not (Snap_SegmentoEsiste(segPrimoTempSpond)) Then pSegmentiMuri.Add(segPrimoTempSpond)
        Next
    End Sub

    ''' <summary>
    ''' Linear scan of pSegmentiMuri using Equals. It is called once per candidate segment, so the
    ''' rebuild grows quadratically with the segment count.
    ''' </summary>
    Private Function Snap_SegmentoEsiste(ByVal seg As WW.Math.Geometry.Segment2D) As Boolean
        On Error Resume Next


        For i = 0 To pSegmentiMuri.Count - 1
            If Equals(pSegmentiMuri(i), seg) Then Return True
        Next
        Return False

    End Function
    ''' <summary>
    ''' Copies the saved snap profile for the current mode onto the building, or applies fixed
    ''' defaults when no profile exists.
    ''' </summary>
    Public Sub Snap_SelezionaInBaseAlModo()
        On Error Resume Next
        Dim snap As Archivi.Snaps = Nothing

        ' Profiles are keyed by the object type that Snap_GetId chooses for p_Modo.
        snap = pEdificio.GliSnaps.Trova(Snap_GetId)

        If Not snap Is Nothing Then
            ' The grid's visibility follows the grid-snap switch instead of having its own stored
            ' value.
            pEdificio.GridON = snap.SnapGriglia
            pEdificio.SnapGriglia = snap.SnapGriglia
            pEdificio.SnapOGGETTI = snap.SnapOGGETTI
            pEdificio.SnapVICINO = snap.SnapVICINO
            pEdificio.SnapORTHO = snap.SnapORTHO
            pEdificio.SnapDXF = snap.SnapDXF
            pEdificio.SnapGUIDE = snap.SnapGUIDE
            pEdificio.SnapMagnete = snap.SnapMagnete
        Else
            ' Default profile: grid, object, guide and magnet snaps are on, and DXF and nearest
            ' snaps are off.
            pEdificio.GridON = True
            pEdificio.SnapGriglia = True
            pEdificio.SnapOGGETTI = True
            pEdificio.SnapGUIDE = True
            pEdificio.SnapMagnete = True
            pEdificio.SnapDXF = False
            pEdificio.SnapVICINO = False
            ' Orthogonal snapping is on by default only when inserting a section.
            If p_Modo = E_MODO.E_INSERT_SEZIONE Then
                pEdificio.SnapORTHO = True
            Else
                pEdificio.SnapORTHO = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps the drawing mode to the object type used as the snap-profile key, so modes that map to
    ''' the same type share one profile.
    ''' </summary>
    Public Function Snap_GetId() As Integer
        On Error Resume Next
        Dim id As Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI
        ' A mode with no Case leaves id at the enum's zero value, so all such modes share that
        ' profile.
        Select Case p_Modo
            ' Selection, wall splitting and polygon point editing all use the wall profile, as do
            ' move, copy, mirror and the DXF background transforms further down.
            Case E_MODO.E_SELEZIONA, E_MODO.E_SPEZZA_MURO, E_MODO.E_POLIGONO_INSERT_PUNTO, E_MODO.E_POLIGONO_ERASE_PUNTO, E_MODO.E_POLIGONO_ERASE_AREA
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.RETTANGOLO_PARETE
            Case E_MODO.E_INSERT_PORTA
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PORTA
            Case E_MODO.E_INSERT_SOFFITTO, E_MODO.E_INSERT_COPERTURA, E_MODO.E_INSERT_COPERTURA_ANGOLO, E_MODO.E_INSERT_TETTOVERDE
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA
            Case E_MODO.E_INSERT_COPERTURA_VETRATA
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA_VETRATA
            Case E_MODO.E_INSERT_PAVIMENTIO
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO
            Case E_MODO.E_INSERT_PONTEH
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO_ORIZZONTALE

            Case E_MODO.E_INSERT_OSTACOLO, E_MODO.E_INSERT_OSTACOLO_POLIGONALE
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.OSTACOLO
            Case E_MODO.E_ALLINEA_STRUTTURE_SFONDO, E_MODO.E_ALLINEA_STRUTTURE_SFONDO2
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.RETTANGOLO_PARETE
            Case E_MODO.E_INSERT_AGGETTOH
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.AGGETTO
            Case E_MODO.E_INSERT_AGGETTOV
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.AGGETTO_VERTICALE
            Case E_MODO.E_INSERT_AGGETTOINCLINATO
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.TETTO_INCLINATO
            Case E_MODO.E_INSERT_PONTEV
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO_VERTICALE
            Case E_MODO.E_MISURA_L
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.RETTANGOLO_PARETE
            Case E_MODO.E_IMMAGINE
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.IMMAGINE
            Case E_MODO.E_CALLOUT
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.CALLOUT

            Case E_MODO.E_INSERT_MURO, E_MODO.E_INSERT_TRAMEZZO, E_MODO.E_COPIA, E_MODO.E_SPECCHIA, E_MODO.E_RUOTA, E_MODO.E_TAGLIA
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.RETTANGOLO_PARETE

            Case E_MODO.E_INSERT_TERMINALE_EMISSIONE_h
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.OSTACOLO_SPESSORE
            Case E_MODO.E_INSERT_TERMINALE_EMISSIONE_v
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.OSTACOLO_SPESSORE_V
            Case E_MODO.E_INSERT_MURO_VETRATO
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO_VETRATO
            Case E_MODO.E_INSERT_FINESTRA
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA
            ' Inserting a probe shares the window profile.
            Case E_MODO.E_INSERISCI_SONDA
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA
            Case E_MODO.E_INSERT_FINESTRASUP
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.LUCERNARIO
            Case E_MODO.E_INSERT_PANNELLO_FOTOVOLTAICO
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO
            Case E_MODO.E_INSERT_PANNELLO_TERMICO
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_TERMICO
            Case E_MODO.E_INSERT_LOCALE, E_MODO.E_RICONOSCI_LOCALE_DAPUNTO, E_MODO.E_RICONOSCI_LOCALE_DADXF, E_MODO.E_INSERT_POLILINEA, E_MODO.E_RICONOSCI_LOCALE_DAPUNTI
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE
            Case E_MODO.E_INSERT_ZONANON, E_MODO.E_RICONOSCI_ZNR_DAPUNTO, E_MODO.E_RICONOSCI_ZNR_DAPUNTI, E_MODO.E_RICONOSCI_ZNR_DADXF
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ZONANONRISCALDATA
            Case E_MODO.E_TRASLA, E_MODO.E_RUOTA_SFONDODXF, E_MODO.E_SPECCHIA_SFONDODXF, E_MODO.E_TRASLA_SFONDODXF, E_MODO.E_COPIA_SFONDODXF, E_MODO.E_COPIA_RUOTA_SFONDODXF, E_MODO.E_COPIA_SPECCHIA_SFONDODXF, E_MODO.E_COPIA_TRASLA_SFONDODXF, E_MODO.E_RUOTA_SFONDODXFVETT, E_MODO.E_RUOTA_SFONDODXFIMG, E_MODO.E_SPECCHIA_SFONDODXFVETT, E_MODO.E_SPECCHIA_SFONDODXFIMG, E_MODO.E_TRASLA_SFONDODXFVETT, E_MODO.E_TRASLA_SFONDODXFIMG
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.RETTANGOLO_PARETE
            Case E_MODO.E_INSERT_GENERATORE
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.GENERATORE

            Case E_MODO.E_INSERT_TUBO, E_MODO.E_INSERT_ADDUZIONE, E_MODO.E_INSERT_TUBOSEC
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.TUBO

            Case E_MODO.E_INSERT_COLLETTORE
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COLLETTORE
            Case E_MODO.E_INSERT_CURVA, E_MODO.E_INSERT_T, E_MODO.E_INSERT_VALVOLA, E_MODO.E_INSERT_RUBINETTO, E_MODO.E_INSERT_COLLEGA, E_MODO.E_INSERT_PROVIENE
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FITTINGS
            Case E_MODO.E_INSERT_RADIATORE, E_MODO.E_INSERT_PANNELLO, E_MODO.E_INSERT_VENTILCONVETTORE, _
                E_MODO.E_INSERT_PANNELLO2, _
                E_MODO.E_INSERT_PANNELLO3, _
                E_MODO.E_INSERT_PANNELLO4, _
                E_MODO.E_INSERT_SPIRALE, _
                E_MODO.E_INSERT_SERPENTINA, _
                E_MODO.E_ALLUNGA_PANNELLO, _
                E_MODO.E_INSERT_PANNELLO_AREA, _
                E_MODO.E_ALLUNGA_PANNELLO2
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.RADIATORE
            Case E_MODO.E_SPEZZA_TUBO
                id = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SPEZZATUBO
            Case E_MODO.E_INSERT_SEZIONE
                ' Section insertion returns its own numeric id instead of an object type, and
                ' Snap_SelezionaInBaseAlModo looks up this id like any other key.
                id = 99999
        End Select
        Return id
    End Function

End Class
End Namespace
