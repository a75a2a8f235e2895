' Works out which room each wall, pillar, ground floor, open-air ceiling and opening belongs to,
' on every level of the building, by testing probe points or polygon overlaps against each room
' outline. A single routine does this in a fixed order. It clears old room links and copies floor
' and ceiling heights between adjacent levels. It then links structures to heated rooms
' (ListaLOCALI) and to unheated rooms (ListaLOCALINON), attaches thermal bridges to the wall they
' touch, and places openings inside their host wall. Results go back onto the shared Struttura
' objects and each room's AreaStruttureCircostanti. Later steps read what earlier steps wrote, so
' the order matters.
Imports System.IO.Path
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports TERMOLOG.Public_Sub_Function
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.UtlEccezioni
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.cmdXCad
Imports TERMOLOG.CulturaInvarianteLibreria
Imports WW.Cad.Drawing
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model
Imports WW.Math
Imports WW.Cad.Model.Tables
Imports WW.Cad.IO
Imports WW.Math.Geometry
Imports WW.Actions
Imports Syncfusion.Windows
Imports TERMOLOG.cmdCreaCad


Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

    ''' <summary>
    ''' Rebuilds every room link from scratch on each call, so it can be run again after any drawing
    ''' change; the messages it collects in pErrori describe only the latest run.
    ''' </summary>
    Sub Dispersioni_AssociaStruttureLocale()
        ' Any runtime error makes execution carry on with the next statement, so one bad structure
        ' does not stop the pass but may leave its fields half updated; the Err().Clear and
        ' Err().Number checks around the polygon intersections depend on this mode.
        On Error Resume Next
        ' Without an open project, a building and a current project there is nothing to associate,
        ' so the routine returns before touching any structure.
        If pProgettoAperto = False Then Exit Sub
        If pEdificio Is Nothing Then Exit Sub
        If progettoCorrente Is Nothing Then Exit Sub

        ' Optional timing: when sonoLogical is set, each step's elapsed milliseconds are written
        ' to the file nfprof1; the first write replaces the file and the later ones append.
        If sonoLogical Then
            prof1 = New Diagnostics.Stopwatch
            prof1.Restart()
        End If

        ' d is True only for one specific value of Abilitazione.CodiceClienteStrong; it is used
        ' solely to mark openings whose polygon intersection raised an error, by selecting their
        ' graphic.
        Dim d = Abilitazione.CodiceClienteStrong = 61375

        Dim ListaPoligoni As List(Of Polygon2D)
        Dim ListaPoligoni2 As List(Of Polygon2D)
        Dim puntoCpoint As Point2D
        Dim puntoCpiointUno As Point2D
        Dim versoreDX As Vector2D
        Dim versoreSX As Vector2D
        Dim giàAssociato As Boolean
        ' TestZone is True and is not changed anywhere in this routine, so the cheap bounding-box
        ' rejection before each geometric test is always active here.
        Dim TestZone As Boolean = True
        Dim Poligono2 As Polygon2D
        Dim PoligonoLocaleEstremiPlus As RectangleF
        Dim nextGrafica As RectangleF

        ' Step 1: every structure on every level loses its previous room links, gets IdLivello set
        ' to its level index, and has IDZNR and the three *13370 fields zeroed. The later passes
        ' only append to GUIDLocale or fill it when empty, so this reset must come first.
        For ii As Integer = 0 To pEdificio.Livelli.Count - 1
            Dim numStrutt As Integer = pEdificio.Livelli(ii).Strutture.Count - 1
            Dim k As Integer = 0
            For k = 0 To numStrutt
                pEdificio.Livelli(ii).Strutture(k).GUIDLocale = ""
                pEdificio.Livelli(ii).Strutture(k).GUIDAltriLocali = ""
                pEdificio.Livelli(ii).Strutture(k).IdLivello = ii
                pEdificio.Livelli(ii).Strutture(k).IDZNR = 0
                pEdificio.Livelli(ii).Strutture(k).idDb13370 = 0
                pEdificio.Livelli(ii).Strutture(k).nome13370 = ""
                pEdificio.Livelli(ii).Strutture(k).U13370 = 0.0
            Next
        Next

        ' Heights are shared between neighbouring levels only when there is more than one level
        ' and QuoteLibere is False. Traced on levels 0, 1, 2: i=0 copies L0's ceiling into L1's
        ' floor; i=1 copies L1's ceiling into L2's floor and writes L1's floor back into L0's
        ' ceiling; i=2 writes L2's floor back into L1's ceiling. Each back-copy returns values the
        ' previous iteration copied forward, so the lower level's ceiling data ends up on both
        ' sides.
        For i As Integer = 0 To pEdificio.Livelli.Count - 1
            If pEdificio.Livelli.Count > 1 Then
                If pEdificio.QuoteLibere = False Then
                    'sof e hsof serve solo se il numero di livelli è maggiore di 1 -end 
                    If Not (i > pEdificio.Livelli.Count - 2) Then
                        ' Forward copy, skipped on the top level because there is no level i+1:
                        ' floor height, position and height types of the level above are taken
                        ' from this level's ceiling.
                        pEdificio.Livelli(i + 1).hPav = pEdificio.Livelli(i).hSof
                        pEdificio.Livelli(i + 1).PavDove = pEdificio.Livelli(i).SofDove
                        pEdificio.Livelli(i + 1).tipoHPav = pEdificio.Livelli(i).tipoHSof
                        pEdificio.Livelli(i + 1).tipoHPav_min = pEdificio.Livelli(i).tipoHSof_min
                    End If
                    ' Backward copy, skipped on level 0 because there is no level i-1: the ceiling
                    ' fields of the level below are taken from this level's floor.
                    If Not (i < 1) Then
                        pEdificio.Livelli(i - 1).tipoHSof = pEdificio.Livelli(i).tipoHPav
                        pEdificio.Livelli(i - 1).tipoHSof_min = pEdificio.Livelli(i).tipoHPav_min
                        pEdificio.Livelli(i - 1).hSof = pEdificio.Livelli(i).hPav
                        pEdificio.Livelli(i - 1).SofDove = pEdificio.Livelli(i).PavDove
                    End If
                End If
            End If
        Next
        'STEP1: Campi predefiniti
        If sonoLogical Then
            prof1.Stop()
            My.Computer.FileSystem.WriteAllText(nfprof1, $"step 1:{prof1.ElapsedMilliseconds.ToString}{vbCrLf}", False)
            prof1.Restart()
        End If

        ' Messages about rooms without a usable outline and about unattached thermal bridges are
        ' collected from here on, so earlier messages are discarded.
        pErrori.Clear()
        Dim StrutturaOrigine As Struttura = Nothing
        ' Divisore is shared across the loops and reset for each structure before use: 1 means the
        ' whole wall counts for one room, 2 means the wall is shared and each side counts half.
        Dim Divisore As Single = 1
        Dim nextVerso As String = ""
        Dim Verso As String
        Dim Verso1 As String
        Dim Verso2 As String

        ' The three Verso labels are lowercased once so they can be compared with each structure's
        ' lowercased Verso; Verso2 is the label that marks a structure as internal to the zone.
        Verso2 = clGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.Locale_interno_alla_zona).ToLower
        Verso1 = clGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.Verso_locale).ToLower
        Verso = clGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.Verso_esterno).ToLower

        ' Lowercased names of the unheated zones, used as a set. A structure whose Verso equals
        ' one of these names is treated as shared, like one with the Verso2 label.
        Dim dictZoneNonRiscaldate As New Dictionary(Of String, String)
        If progettoCorrente IsNot Nothing Then
            ' gb_ZoneNon is read 1-based up to gb_numZoneNon, and only entries of type
            ' Zona_non_riscaldata are kept. A duplicate name makes Add raise, which is skipped
            ' under On Error Resume Next, so the first entry stays.
            For ii As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
                Dim aaa = progettoCorrente.IstanzaProprieta.gb_ZoneNon(ii)
                If aaa.TipoZNR = ClGlobal.E_TIPO_ZONA_ALTRO.Zona_non_riscaldata Then dictZoneNonRiscaldate.Add(aaa.Nome.ToLower, aaa.Nome.ToLower)
            Next
        End If

        ' Union of the wall footprints found around the current heated room. It is cleared per
        ' room, and its total area becomes the room's AreaStruttureCircostanti at the end of that
        ' room.
        Dim ListPoligonoLocaliPerimetro As New List(Of Polygon2D)
        For ii As Integer = 0 To pEdificio.Livelli.Count - 1

            ' ListaLOCALI holds indices into Strutture, not structures, so k addresses the same
            ' list that the inner loop walks by k_disp.
            Dim numStrutt As Integer = pEdificio.Livelli(ii).Strutture.ListaLOCALI.Count - 1
            For JJ As Integer = 0 To numStrutt
                Dim k As Integer = pEdificio.Livelli(ii).Strutture.ListaLOCALI(JJ)
                Dim StrutturaLocale = pEdificio.Livelli(ii).Strutture(k)
                StrutturaLocale.AreaStruttureCircostanti = 0.0
                ' Besides the outline, GetPoligono fills PoligonoLocaleEstremiPlus with the room's
                ' bounding rectangle, which the prefilters below use.
                Dim PoligonoLocale As Polygon2D = StrutturaLocale.Grafica.GetPoligono(0, 0, PoligonoLocaleEstremiPlus, False, False)
                Dim PoligonoLocaleBaricentro As Point2D = PoligonoLocale.GetCentroid.Value
                ' RectangleF.Inflate(3, -3) moves Left by -3, Right by +3, Y (Top) by +3 and
                ' Bottom = Y + Height by +3 - 6 = -3, so in the code's convention (Bottom below,
                ' Top above) the box grows by 3 on every side. Example: Left 0, Right 10, Top 10,
                ' Bottom 2 becomes -3, 13, 13, -1.
                PoligonoLocaleEstremiPlus.Inflate(3, -3)
                ListPoligonoLocaliPerimetro.Clear()

                ' Rooms with no outline, or with an absolute area of 0.1 or less, are not used for
                ' matching and produce a message instead (see the Else branch). Abs makes the test
                ' independent of the outline's winding.
                If PoligonoLocale Is Nothing = False AndAlso Math.Abs(PoligonoLocale.GetArea) > 0.1 Then

                    Dim numDispersioni As Integer = pEdificio.Livelli(ii).Strutture.Count - 1
                    Dim k_disp As Integer = 0
                    ' Every structure on the same level is tested against this room, so a room can
                    ' only collect structures drawn on its own level.
                    For k_disp = 0 To numDispersioni
                        StrutturaOrigine = pEdificio.Livelli(ii).Strutture(k_disp)
                        Select Case StrutturaOrigine.Tipo

                            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Disperdente_chiuso_muro,
                             Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pilastro

                                ' A room chosen by the user in GUIDLocaleUtente overrides the
                                ' geometry completely: the wall takes that room, loses any
                                ' other-room link and skips all probing.
                                If StrutturaOrigine.GUIDLocaleUtente <> "" Then
                                    StrutturaOrigine.GUIDLocale() = StrutturaOrigine.GUIDLocaleUtente
                                    StrutturaOrigine.GUIDAltriLocali() = ""
                                Else

                                    Dim puntoCpointTZ As PointF

                                    ' Cheap rejection before probing: a wall is skipped only when
                                    ' both endpoints lie beyond the same side of the enlarged room
                                    ' box. Example with Left = -3: endpoints at x = -5 and x = 2
                                    ' are not rejected, because the second one is inside the
                                    ' bound.
                                    If TestZone Then
                                        puntoCpointTZ = StrutturaOrigine.Grafica.Punti(0)
                                        If puntoCpointTZ.X < PoligonoLocaleEstremiPlus.Left Then
                                            puntoCpointTZ = StrutturaOrigine.Grafica.Punti(1)
                                            If puntoCpointTZ.X < PoligonoLocaleEstremiPlus.Left Then Continue For
                                        End If
                                        puntoCpointTZ = StrutturaOrigine.Grafica.Punti(0)
                                        If puntoCpointTZ.X > PoligonoLocaleEstremiPlus.Right Then
                                            puntoCpointTZ = StrutturaOrigine.Grafica.Punti(1)
                                            If puntoCpointTZ.X > PoligonoLocaleEstremiPlus.Right Then Continue For
                                        End If
                                        puntoCpointTZ = StrutturaOrigine.Grafica.Punti(0)
                                        If puntoCpointTZ.Y < PoligonoLocaleEstremiPlus.Bottom Then
                                            puntoCpointTZ = StrutturaOrigine.Grafica.Punti(1)
                                            If puntoCpointTZ.Y < PoligonoLocaleEstremiPlus.Bottom Then Continue For
                                        End If
                                        puntoCpointTZ = StrutturaOrigine.Grafica.Punti(0)
                                        If puntoCpointTZ.Y > PoligonoLocaleEstremiPlus.Top Then
                                            puntoCpointTZ = StrutturaOrigine.Grafica.Punti(1)
                                            If puntoCpointTZ.Y > PoligonoLocaleEstremiPlus.Top Then Continue For
                                        End If
                                    End If

                                    ' A missing Verso is turned into an empty string so the
                                    ' comparisons below never work on Nothing.
                                    nextVerso = StrutturaOrigine.Verso
                                    If nextVerso <> "" Then
                                        nextVerso = nextVerso.ToLower
                                    Else
                                        nextVerso = ""
                                    End If

                                    giàAssociato = False
                                    ' A wall already linked to a room counts as giàAssociato
                                    ' unless its Verso is Verso2 or an unheated-zone name.
                                    ' Example: an outside wall claimed by room A is giàAssociato
                                    ' when room B is processed, while a wall between two rooms of
                                    ' a zone stays open so room B can add itself.
                                    If StrutturaOrigine.GUIDLocale <> "" AndAlso Not (nextVerso = Verso2 Or dictZoneNonRiscaldate.ContainsKey(nextVerso)) Then
                                        giàAssociato = True
                                    End If

                                    If giàAssociato = False Then

                                        Divisore = 1
                                        ' Shared walls count half for each room. Example: length 4
                                        ' and thickness 0.3 give 4*0.3/2 = 0.6 instead of 1.2 when
                                        ' the room's area is summed.
                                        If nextVerso <> "" AndAlso (nextVerso = Verso2 OrElse dictZoneNonRiscaldate.ContainsKey(nextVerso)) Then Divisore = 2


                                        StrutturaOrigine.Divisore = Divisore
                                    End If

                                    Dim assegnato As Boolean = False

                                    ' Probe cascade: CreaGangli with offset 0.1 produces two
                                    ' candidate points and the matching vectors. A hit on
                                    ' puntoCpoint calls CreaPuntoEsterno(True) and uses versoreSX;
                                    ' a hit on puntoCpiointUno calls CreaPuntoEsterno(False) and
                                    ' uses versoreDX. When neither point lies inside, the next
                                    ' variant runs, in the order CreaGangli2, 3, 4, 5, 5, 4 and
                                    ' CreaGangliUltimate. VersoreEsterno is set only while the
                                    ' wall has no room yet, so the first room to claim it fixes
                                    ' that vector.
                                    StrutturaOrigine.CreaGangli(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                    If PoligonoLocale.IsInside(puntoCpoint) Then
                                        assegnato = True
                                        StrutturaOrigine.CreaPuntoEsterno(True)
                                        If StrutturaOrigine.GUIDLocale = "" Then
                                            StrutturaOrigine.VersoreEsterno = versoreSX
                                        End If
                                    Else
                                        If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                            assegnato = True
                                            StrutturaOrigine.CreaPuntoEsterno(False)
                                            If StrutturaOrigine.GUIDLocale = "" Then
                                                StrutturaOrigine.VersoreEsterno = versoreDX
                                            End If
                                        Else
                                            StrutturaOrigine.CreaGangli2(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                            If PoligonoLocale.IsInside(puntoCpoint) Then
                                                StrutturaOrigine.CreaPuntoEsterno(True)
                                                assegnato = True
                                                If StrutturaOrigine.GUIDLocale = "" Then
                                                    StrutturaOrigine.VersoreEsterno = versoreSX
                                                End If
                                            Else
                                                If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                    StrutturaOrigine.CreaPuntoEsterno(False)
                                                    assegnato = True
                                                    If StrutturaOrigine.GUIDLocale = "" Then
                                                        StrutturaOrigine.VersoreEsterno = versoreDX
                                                    End If
                                                Else
                                                    StrutturaOrigine.CreaGangli3(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                                    If PoligonoLocale.IsInside(puntoCpoint) Then
                                                        StrutturaOrigine.CreaPuntoEsterno(True)
                                                        assegnato = True
                                                        If StrutturaOrigine.GUIDLocale = "" Then
                                                            StrutturaOrigine.VersoreEsterno = versoreSX
                                                        End If
                                                    Else
                                                        If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                            StrutturaOrigine.CreaPuntoEsterno(False)
                                                            assegnato = True
                                                            If StrutturaOrigine.GUIDLocale = "" Then
                                                                StrutturaOrigine.VersoreEsterno = versoreDX
                                                            End If
                                                        Else
                                                            StrutturaOrigine.CreaGangli4(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                                            If PoligonoLocale.IsInside(puntoCpoint) Then
                                                                StrutturaOrigine.CreaPuntoEsterno(True)
                                                                assegnato = True
                                                                If StrutturaOrigine.GUIDLocale = "" Then
                                                                    StrutturaOrigine.VersoreEsterno = versoreSX
                                                                End If
                                                            Else
                                                                If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                                    StrutturaOrigine.CreaPuntoEsterno(False)
                                                                    assegnato = True
                                                                    If StrutturaOrigine.GUIDLocale = "" Then
                                                                        StrutturaOrigine.VersoreEsterno = versoreDX
                                                                    End If
                                                                Else
                                                                    StrutturaOrigine.CreaGangli5(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                                                    If PoligonoLocale.IsInside(puntoCpoint) Then
                                                                        StrutturaOrigine.CreaPuntoEsterno(True)
                                                                        assegnato = True
                                                                        If StrutturaOrigine.GUIDLocale = "" Then
                                                                            StrutturaOrigine.VersoreEsterno = versoreSX
                                                                        End If
                                                                    Else
                                                                        If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                                            StrutturaOrigine.CreaPuntoEsterno(False)
                                                                            assegnato = True
                                                                            If StrutturaOrigine.GUIDLocale = "" Then
                                                                                StrutturaOrigine.VersoreEsterno = versoreDX
                                                                            End If
                                                                        Else
                                                                            StrutturaOrigine.CreaGangli5(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                                                            If PoligonoLocale.IsInside(puntoCpoint) Then
                                                                                StrutturaOrigine.CreaPuntoEsterno(True)
                                                                                assegnato = True
                                                                                If StrutturaOrigine.GUIDLocale = "" Then
                                                                                    StrutturaOrigine.VersoreEsterno = versoreSX
                                                                                End If
                                                                            Else
                                                                                If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                                                    StrutturaOrigine.CreaPuntoEsterno(False)
                                                                                    assegnato = True
                                                                                    If StrutturaOrigine.GUIDLocale = "" Then
                                                                                        StrutturaOrigine.VersoreEsterno = versoreDX
                                                                                    End If
                                                                                Else
                                                                                    StrutturaOrigine.CreaGangli4(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                                                                    If PoligonoLocale.IsInside(puntoCpoint) Then
                                                                                        StrutturaOrigine.CreaPuntoEsterno(True)
                                                                                        assegnato = True
                                                                                        If StrutturaOrigine.GUIDLocale = "" Then
                                                                                            StrutturaOrigine.VersoreEsterno = versoreSX
                                                                                        End If
                                                                                    Else
                                                                                        If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                                                            StrutturaOrigine.CreaPuntoEsterno(False)
                                                                                            assegnato = True
                                                                                            If StrutturaOrigine.GUIDLocale = "" Then
                                                                                                StrutturaOrigine.VersoreEsterno = versoreDX
                                                                                            End If
                                                                                        Else
                                                                                            ' Last variant: if neither of its points is inside
                                                                                            ' the room either, assegnato stays False and this
                                                                                            ' room neither claims the wall nor adds the wall to
                                                                                            ' its outline union.
                                                                                            StrutturaOrigine.CreaGangliUltimate(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                                                                            If PoligonoLocale.IsInside(puntoCpoint) Then
                                                                                                StrutturaOrigine.CreaPuntoEsterno(True)
                                                                                                assegnato = True
                                                                                                If StrutturaOrigine.GUIDLocale = "" Then
                                                                                                    StrutturaOrigine.VersoreEsterno = versoreSX
                                                                                                End If
                                                                                            Else
                                                                                                If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                                                                    StrutturaOrigine.CreaPuntoEsterno(False)
                                                                                                    assegnato = True
                                                                                                    If StrutturaOrigine.GUIDLocale = "" Then
                                                                                                        StrutturaOrigine.VersoreEsterno = versoreDX
                                                                                                    End If
                                                                                                End If
                                                                                            End If
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If


                                    ' Only walls that are not giàAssociato can be claimed, counted
                                    ' and unioned for this room; already-claimed ones are handled
                                    ' in the giàAssociato block below.
                                    If giàAssociato = False Then
                                        ' The first room whose probe hits an unclaimed wall
                                        ' becomes its owner. The running sum added here is
                                        ' replaced by the union area when this room is finished.
                                        If assegnato AndAlso StrutturaOrigine.GUIDLocale = "" Then

                                            StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                            StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore / Divisore
                                        End If

                                        ' GUIDLocale may already be "A;B" for a shared wall, so
                                        ' the equality can fail; assegnato then lets the footprint
                                        ' still join this room's outline union.
                                        If StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID OrElse assegnato = True Then
                                            Dim lstPoligoniLocali As New List(Of Polygon2D)
                                            lstPoligoniLocali.Clear()
                                            ' The first footprint starts the union list; later
                                            ' ones are merged with Polygon2D.GetUnion, which
                                            ' returns a new list that replaces the old one.
                                            If Divisore = 1 Then
                                                lstPoligoniLocali.Add(StrutturaOrigine.GetMuroComePoligono)
                                                If ListPoligonoLocaliPerimetro.Count = 0 Then
                                                    ListPoligonoLocaliPerimetro.Add(lstPoligoniLocali(0))
                                                Else
                                                    ListPoligonoLocaliPerimetro = Polygon2D.GetUnion(lstPoligoniLocali, ListPoligonoLocaliPerimetro)
                                                End If
                                            Else
                                                ' For a shared wall, GetMetàMuroComePoligono gets
                                                ' the room centroid, so only a half-wall polygon
                                                ' built relative to this room joins the union.
                                                lstPoligoniLocali.Add(StrutturaOrigine.GetMetàMuroComePoligono(PoligonoLocaleBaricentro))
                                                If ListPoligonoLocaliPerimetro.Count = 0 Then
                                                    ListPoligonoLocaliPerimetro.Add(lstPoligoniLocali(0))
                                                Else
                                                    ListPoligonoLocaliPerimetro = Polygon2D.GetUnion(lstPoligoniLocali, ListPoligonoLocaliPerimetro)
                                                End If
                                            End If
                                            ' The wall takes the zone of the room it was matched
                                            ' with; on a shared wall, the last matching room sets
                                            ' the value.
                                            StrutturaOrigine.idZona = StrutturaLocale.idZona
                                            If StrutturaOrigine.GUIDLocale <> "" Then
                                                ' Shared walls collect every matching room as
                                                ' "A;B;C", with ";" only between entries. Contains
                                                ' is a substring test, so a GUID already in the list
                                                ' is not added twice.
                                                If StrutturaOrigine.Verso.ToLower = Verso2 OrElse dictZoneNonRiscaldate.ContainsKey(StrutturaOrigine.Verso.ToLower) Then
                                                    If Not StrutturaOrigine.GUIDLocale.Contains(StrutturaLocale.GUID) Then
                                                        StrutturaOrigine.GUIDLocale &= ";" & StrutturaLocale.GUID
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' For a wall already owned by another room, a probe hit from
                                    ' this room is recorded in GUIDAltriLocali. Only one GUID is
                                    ' kept there, so the last such room overwrites earlier ones.
                                    If giàAssociato = True Then
                                        If assegnato = True AndAlso StrutturaOrigine.GUIDLocale() <> "" Then
                                            If StrutturaOrigine.GUIDLocale() <> StrutturaLocale.GUID Then
                                                StrutturaOrigine.GUIDAltriLocali = StrutturaLocale.GUID
                                            End If
                                        End If
                                    End If
                                End If
                            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Disperdente_chiuso_su_terreno

                                ' A ground floor already linked to a room is skipped unless its
                                ' Verso is "locale interno alla zona". Both operands of And are
                                ' evaluated.
                                If StrutturaOrigine.GUIDLocale() <> "" And StrutturaOrigine.Verso.ToLower <> "locale interno alla zona".ToLower Then Continue For
                                ' Same idea as for walls, but with fewer variants: CreaGangli at
                                ' offset 0.1, then at 0.8, then CreaGangli5, CreaGangli4 and
                                ' CreaGangliUltimate at 0.8. Every hit before the last variant
                                ' overwrites GUIDLocale, VersoreEsterno and idZona.
                                StrutturaOrigine.CreaGangli(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                If PoligonoLocale.IsInside(puntoCpoint) Then
                                    StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                    StrutturaOrigine.VersoreEsterno() = versoreSX
                                    StrutturaOrigine.idZona = StrutturaLocale.idZona
                                Else
                                    If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                        StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                        StrutturaOrigine.VersoreEsterno() = versoreDX
                                        StrutturaOrigine.idZona = StrutturaLocale.idZona
                                    Else
                                        StrutturaOrigine.CreaGangli(puntoCpoint, puntoCpiointUno, 0.8, versoreDX, versoreSX)
                                        If PoligonoLocale.IsInside(puntoCpoint) Then
                                            StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                            StrutturaOrigine.VersoreEsterno() = versoreSX
                                            StrutturaOrigine.idZona = StrutturaLocale.idZona
                                        Else
                                            If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                                StrutturaOrigine.VersoreEsterno() = versoreDX
                                                StrutturaOrigine.idZona = StrutturaLocale.idZona
                                            Else
                                                StrutturaOrigine.CreaGangli5(puntoCpoint, puntoCpiointUno, 0.8, versoreDX, versoreSX)
                                                If PoligonoLocale.IsInside(puntoCpoint) Then
                                                    StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                                    StrutturaOrigine.VersoreEsterno() = versoreSX
                                                    StrutturaOrigine.idZona = StrutturaLocale.idZona
                                                Else
                                                    If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                        StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                                        StrutturaOrigine.VersoreEsterno() = versoreDX
                                                        StrutturaOrigine.idZona = StrutturaLocale.idZona
                                                    Else
                                                        StrutturaOrigine.CreaGangli4(puntoCpoint, puntoCpiointUno, 0.8, versoreDX, versoreSX)
                                                        If PoligonoLocale.IsInside(puntoCpoint) Then
                                                            StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                                            StrutturaOrigine.VersoreEsterno() = versoreSX
                                                            StrutturaOrigine.idZona = StrutturaLocale.idZona
                                                        Else
                                                            If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                                StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                                                StrutturaOrigine.VersoreEsterno() = versoreDX
                                                                StrutturaOrigine.idZona = StrutturaLocale.idZona
                                                            Else
                                                                ' Only in this last variant does a hit also call
                                                                ' CreaPuntoEsterno, and it claims the floor only if
                                                                ' no room holds it yet.
                                                                StrutturaOrigine.CreaGangliUltimate(puntoCpoint, puntoCpiointUno, 0.8, versoreDX, versoreSX)
                                                                If PoligonoLocale.IsInside(puntoCpoint) Then
                                                                    StrutturaOrigine.CreaPuntoEsterno(True)
                                                                    If StrutturaOrigine.GUIDLocale() = "" Then
                                                                        StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                                                        StrutturaOrigine.VersoreEsterno() = versoreSX
                                                                        StrutturaOrigine.idZona = StrutturaLocale.idZona
                                                                    End If
                                                                Else
                                                                    If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                                        StrutturaOrigine.CreaPuntoEsterno(False)
                                                                        If StrutturaOrigine.GUIDLocale() = "" Then
                                                                            StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                                                            StrutturaOrigine.VersoreEsterno() = versoreDX
                                                                            StrutturaOrigine.idZona = StrutturaLocale.idZona
                                                                        End If
                                                                    End If
                                                                End If

                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                                ' For a floor internal to the zone that is already linked and
                                ' carries this room's zone, ownership moves to this room even if
                                ' no probe hit it. Among rooms of the same zone, the later one in
                                ' ListaLOCALI therefore wins.
                                If StrutturaOrigine.idZona = StrutturaLocale.idZona AndAlso StrutturaOrigine.GUIDLocale() <> "" AndAlso StrutturaOrigine.Verso.ToLower = "locale interno alla zona" Then StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID

                            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Soffitto_verso_ambienti_aperti
                                ' Open-air ceilings follow the same skip rule as ground floors.
                                ' They are matched by four diagonal probes 0.1 away from their
                                ' first point, and any single hit is enough.
                                If StrutturaOrigine.GUIDLocale() <> "" And StrutturaOrigine.Verso.ToLower <> "locale interno alla zona".ToLower Then Continue For

                                Dim puntoCpunto As Point2D

                                puntoCpunto = New Point2D(StrutturaOrigine.Grafica.Punti(0).X + 0.1F, StrutturaOrigine.Grafica.Punti(0).Y + 0.1F)
                                If PoligonoLocale.IsInside(puntoCpunto) Then
                                    StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                    StrutturaOrigine.idZona = StrutturaLocale.idZona
                                End If

                                puntoCpunto = New Point2D(StrutturaOrigine.Grafica.Punti(0).X - 0.1F, StrutturaOrigine.Grafica.Punti(0).Y + 0.1F)
                                If PoligonoLocale.IsInside(puntoCpunto) Then
                                    StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                    StrutturaOrigine.idZona = StrutturaLocale.idZona
                                End If

                                puntoCpunto = New Point2D(StrutturaOrigine.Grafica.Punti(0).X - 0.1F, StrutturaOrigine.Grafica.Punti(0).Y - 0.1F)
                                If PoligonoLocale.IsInside(puntoCpunto) Then
                                    StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                    StrutturaOrigine.idZona = StrutturaLocale.idZona
                                End If

                                puntoCpunto = New Point2D(StrutturaOrigine.Grafica.Punti(0).X + 0.1F, StrutturaOrigine.Grafica.Punti(0).Y - 0.1F)
                                If PoligonoLocale.IsInside(puntoCpunto) Then
                                    StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                    StrutturaOrigine.idZona = StrutturaLocale.idZona
                                End If

                                ' Same zone takeover rule as for ground floors: an
                                ' internal-to-zone ceiling of this zone is reassigned to the
                                ' current room.
                                If StrutturaOrigine.idZona = StrutturaLocale.idZona AndAlso (StrutturaOrigine.GUIDLocale() <> "" And StrutturaOrigine.Verso.ToLower = "locale interno alla zona") Then StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID

                            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra_parete,
                                Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra_tetto,
                                Struttura.E_TIPO_OGGETTO_DISPERSIONI.porta_balcone,
                                Struttura.E_TIPO_OGGETTO_DISPERSIONI.Lucernario,
                                Struttura.E_TIPO_OGGETTO_DISPERSIONI.porta
                                ' nextVerso is reused here to hold this room's GUID once the
                                ' opening is found to belong to it; it is reset so a value left
                                ' from an earlier structure cannot leak in.
                                nextVerso = ""

                                'rettangolo o poligono
                                Poligono2 = StrutturaOrigine.Grafica.GetPoligono(0, 0, nextGrafica, False, False)
                                ' Openings with no polygon cannot be matched and are skipped for
                                ' this room.
                                If Poligono2 Is Nothing Then Continue For

                                ' Box rejection for openings: skip only when both horizontal
                                ' edges, or both vertical edges, lie beyond the same side of the
                                ' enlarged room box.
                                If TestZone Then
                                    If nextGrafica.Left < PoligonoLocaleEstremiPlus.Left AndAlso
                                        nextGrafica.Right < PoligonoLocaleEstremiPlus.Left Then Continue For
                                    If nextGrafica.Left > PoligonoLocaleEstremiPlus.Right AndAlso
                                        nextGrafica.Right > PoligonoLocaleEstremiPlus.Right Then Continue For
                                    If nextGrafica.Bottom < PoligonoLocaleEstremiPlus.Bottom AndAlso
                                        nextGrafica.Top < PoligonoLocaleEstremiPlus.Bottom Then Continue For
                                    If nextGrafica.Bottom > PoligonoLocaleEstremiPlus.Top AndAlso
                                        nextGrafica.Top > PoligonoLocaleEstremiPlus.Top Then Continue For
                                End If

                                ' First test: the room centroid lies inside the opening, which
                                ' covers an opening larger than a small room.
                                puntoCpoint = PoligonoLocale.GetCentroid.Value
                                If Poligono2.IsInside(puntoCpoint) Then
                                    nextVerso = StrutturaLocale.GUID
                                End If

                                ' Second test: the opening's centroid lies inside the room.
                                If nextVerso = "" Then
                                    puntoCpoint = Poligono2.GetCentroid.Value

                                    If PoligonoLocale.IsInside(puntoCpoint) Then
                                        nextVerso = StrutturaLocale.GUID
                                    End If
                                End If

                                ' Last test: the room and the opening outlines are intersected,
                                ' and the opening belongs to the room when the first piece has an
                                ' absolute area above 0.1.
                                If nextVerso = "" Then

                                    ListaPoligoni = New List(Of Polygon2D)
                                    ListaPoligoni2 = New List(Of Polygon2D)

                                    ListaPoligoni.Add(PoligonoLocale)
                                    ListaPoligoni2.Add(Poligono2)
                                    ' The error state is cleared first, so a nonzero Err().Number
                                    ' afterwards can only come from GetIntersection. Under On
                                    ' Error Resume Next, a failing call leaves the lists as they
                                    ' were.
                                    Err().Clear()
                                    ListaPoligoni2 = Polygon2D.GetIntersection(ListaPoligoni, ListaPoligoni2)
                                    ' For the one client code that sets d, an opening whose
                                    ' intersection failed is left selected in the drawing.
                                    If Err().Number > 0 AndAlso d Then
                                        StrutturaOrigine.Grafica.Selezionata = True

                                    End If
                                    If ListaPoligoni2 IsNot Nothing Then
                                        If ListaPoligoni2.Count > 0 Then
                                            If Math.Abs(ListaPoligoni2(0).GetArea) > 0.1 Then
                                                nextVerso = StrutturaLocale.GUID
                                            End If
                                        End If
                                    End If
                                End If

                                ' Openings collect rooms as "A;B;", with a trailing ";" after each
                                ' GUID, unlike the "A;B" form used by shared walls.
                                If nextVerso <> "" Then
                                    StrutturaOrigine.GUIDLocale() &= nextVerso & ";"
                                    StrutturaOrigine.idZona = StrutturaLocale.idZona
                                End If
                                '###########################
                                If StrutturaOrigine.idZona = StrutturaLocale.idZona AndAlso (StrutturaOrigine.GUIDLocale() <> "" And StrutturaOrigine.Verso.ToLower = "locale interno alla zona") Then StrutturaOrigine.GUIDLocale() &= StrutturaLocale.GUID & ";"

                                nextVerso = StrutturaOrigine.Verso
                                If nextVerso <> "" Then
                                    nextVerso = nextVerso.ToLower
                                Else
                                    nextVerso = ""
                                End If

                                ' The opening's Divisore follows its own Verso, with the same rule
                                ' as walls. It is recomputed each time the opening is tested,
                                ' whether or not it matched this room.
                                Divisore = 1
                                If nextVerso <> "" AndAlso (nextVerso = Verso2 OrElse dictZoneNonRiscaldate.ContainsKey(nextVerso)) Then Divisore = 2
                                StrutturaOrigine.Divisore = Divisore

                        End Select

                    Next
                Else
                    ' The level name and room name are reported together, so the user can find the
                    ' room whose outline is missing or too small.
                    pErrori.Add(pEdificio.Livelli(ii).ToString & " - " & StrutturaLocale.Nome & My.Resources._l_area_del_locale_non_è_defin)
                End If

                ' After all structures on the level have been tested, the room's
                ' AreaStruttureCircostanti becomes the summed GetArea of its unioned wall
                ' footprints. This replaces the per-wall sum built above, so overlapping wall
                ' corners are counted once.
                Dim areaTotParzialeAltreStrutture As Double = 0
                For zzz As Integer = 0 To ListPoligonoLocaliPerimetro.Count - 1
                    areaTotParzialeAltreStrutture += ListPoligonoLocaliPerimetro(zzz).GetArea
                Next
                StrutturaLocale.AreaStruttureCircostanti = areaTotParzialeAltreStrutture
            Next

            'LOCALI NON######################################################################
            Dim numStrutt_NON As Integer = pEdificio.Livelli(ii).Strutture.ListaLOCALINON.Count - 1
            ' Unheated rooms are handled after all heated rooms on the level, so they only pick up
            ' structures that no heated room claimed.
            For JJ_NON = 0 To numStrutt_NON
                Dim k As Integer = pEdificio.Livelli(ii).Strutture.ListaLOCALINON(JJ_NON)
                Dim StrutturaLocale = pEdificio.Livelli(ii).Strutture(k)
                StrutturaLocale.AreaStruttureCircostanti = 0.0
                ' Same outline and box preparation as for heated rooms, including the 3-unit
                ' enlargement. There is no minimum-area check here, only the null check.
                Dim PoligonoLocale As Polygon2D = StrutturaLocale.Grafica.GetPoligono(0, 0, PoligonoLocaleEstremiPlus, False, False)
                PoligonoLocaleEstremiPlus.Inflate(3, -3)

                If PoligonoLocale Is Nothing = False Then
                    Dim numDispersioni As Integer = pEdificio.Livelli(ii).Strutture.Count - 1
                    Dim k_disp As Integer = 0
                    For k_disp = 0 To numDispersioni
                        StrutturaOrigine = pEdificio.Livelli(ii).Strutture(k_disp)
                        Select Case StrutturaOrigine.Tipo
                            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Disperdente_chiuso_muro,
                                Struttura.E_TIPO_OGGETTO_DISPERSIONI.Pilastro

                                ' A wall already linked (by a heated room or an earlier unheated
                                ' room) is not probed again. If VersoZNR is set,
                                ' Dispersioni_CalcoloZNR is called with this unheated room, with
                                ' no geometric test first.
                                If StrutturaOrigine.GUIDLocale() <> "" Then
                                    'EB-6951 se ho guidlocle è muro interno
                                    If StrutturaOrigine.VersoZNR Then Dispersioni_CalcoloZNR(StrutturaLocale, StrutturaOrigine)
                                    Continue For
                                Else
                                    ' Same both-endpoints box rejection as in the heated pass.
                                    If TestZone Then
                                        Dim puntoCpointTZ = StrutturaOrigine.Grafica.Punti(0)
                                        If puntoCpointTZ.X < PoligonoLocaleEstremiPlus.Left And _
                                            StrutturaOrigine.Grafica.Punti(1).X < PoligonoLocaleEstremiPlus.Left Then Continue For
                                        If puntoCpointTZ.X > PoligonoLocaleEstremiPlus.Right And _
                                            StrutturaOrigine.Grafica.Punti(1).X > PoligonoLocaleEstremiPlus.Right Then Continue For
                                        If puntoCpointTZ.Y < PoligonoLocaleEstremiPlus.Bottom And _
                                            StrutturaOrigine.Grafica.Punti(1).Y < PoligonoLocaleEstremiPlus.Bottom Then Continue For
                                        If puntoCpointTZ.Y > PoligonoLocaleEstremiPlus.Top And _
                                            StrutturaOrigine.Grafica.Punti(1).Y > PoligonoLocaleEstremiPlus.Top Then Continue For
                                    End If
                                End If

                                ' Unheated rooms count walls whole: Divisore is 1, and the full
                                ' Lunghezza*Spessore is added to the room's area. Nothing replaces
                                ' this sum later, because the footprint union is built only for
                                ' heated rooms.
                                StrutturaOrigine.Divisore = 1
                                StrutturaOrigine.CreaGangli(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                If PoligonoLocale.IsInside(puntoCpoint) Then
                                    StrutturaOrigine.CreaPuntoEsterno(True)
                                    StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                    ' Links to an unheated room are stored as the negated zone id.
                                    ' Example: idZona 3 gives IDZNR -3. idZona itself is left as
                                    ' it was.
                                    StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                    StrutturaOrigine.VersoreEsterno = versoreSX
                                    StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                Else
                                    If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                        StrutturaOrigine.CreaPuntoEsterno(False)
                                        StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                        StrutturaOrigine.VersoreEsterno = versoreDX
                                        StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                        StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                    Else
                                        StrutturaOrigine.CreaGangli2(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                        If PoligonoLocale.IsInside(puntoCpoint) Then
                                            StrutturaOrigine.CreaPuntoEsterno(True)
                                            StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                            StrutturaOrigine.VersoreEsterno = versoreSX
                                            StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                            StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                        Else
                                            If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                StrutturaOrigine.CreaPuntoEsterno(False)
                                                StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                                StrutturaOrigine.VersoreEsterno = versoreDX
                                                StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                            Else
                                                StrutturaOrigine.CreaGangli3(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                                If PoligonoLocale.IsInside(puntoCpoint) Then
                                                    StrutturaOrigine.CreaPuntoEsterno(True)
                                                    StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                                    StrutturaOrigine.VersoreEsterno = versoreSX
                                                    StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                    StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                                Else
                                                    If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                        StrutturaOrigine.CreaPuntoEsterno(False)
                                                        StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                                        StrutturaOrigine.VersoreEsterno = versoreDX
                                                        StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                        StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                                    Else
                                                        StrutturaOrigine.CreaGangli4(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                                        If PoligonoLocale.IsInside(puntoCpoint) Then
                                                            StrutturaOrigine.CreaPuntoEsterno(True)
                                                            StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                                            StrutturaOrigine.VersoreEsterno = versoreSX
                                                            StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                            StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                                        Else
                                                            If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                                StrutturaOrigine.CreaPuntoEsterno(False)
                                                                StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                                                StrutturaOrigine.VersoreEsterno = versoreDX
                                                                StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                                StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                                            Else
                                                                StrutturaOrigine.CreaGangli5(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                                                If PoligonoLocale.IsInside(puntoCpoint) Then
                                                                    StrutturaOrigine.CreaPuntoEsterno(True)
                                                                    StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                                                    StrutturaOrigine.VersoreEsterno = versoreSX
                                                                    StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                                    StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                                                Else
                                                                    If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                                        StrutturaOrigine.CreaPuntoEsterno(False)
                                                                        StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                                                        StrutturaOrigine.VersoreEsterno = versoreDX
                                                                        StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                                        StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                                                    Else
                                                                        StrutturaOrigine.CreaGangli5(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                                                        If PoligonoLocale.IsInside(puntoCpoint) Then
                                                                            StrutturaOrigine.CreaPuntoEsterno(True)
                                                                            StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                                                            StrutturaOrigine.VersoreEsterno = versoreSX
                                                                            StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                                            StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                                                        Else
                                                                            If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                                                StrutturaOrigine.CreaPuntoEsterno(False)
                                                                                StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                                                                StrutturaOrigine.VersoreEsterno = versoreDX
                                                                                StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                                                StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                                                            Else
                                                                                StrutturaOrigine.CreaGangli4(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                                                                If PoligonoLocale.IsInside(puntoCpoint) Then
                                                                                    StrutturaOrigine.CreaPuntoEsterno(True)
                                                                                    StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                                                                    StrutturaOrigine.VersoreEsterno = versoreSX
                                                                                    StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                                                    StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                                                                Else
                                                                                    If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                                                        StrutturaOrigine.CreaPuntoEsterno(False)
                                                                                        StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                                                                        StrutturaOrigine.VersoreEsterno = versoreDX
                                                                                        StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                                                        StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                                                                    Else
                                                                                        StrutturaOrigine.CreaGangliUltimate(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                                                                        If PoligonoLocale.IsInside(puntoCpoint) Then
                                                                                            StrutturaOrigine.CreaPuntoEsterno(True)
                                                                                            If StrutturaOrigine.GUIDLocale = "" Then
                                                                                                StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                                                                                StrutturaOrigine.VersoreEsterno = versoreSX
                                                                                                StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                                                                StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                                                                            End If
                                                                                        Else
                                                                                            If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                                                                StrutturaOrigine.CreaPuntoEsterno(False)
                                                                                                If StrutturaOrigine.GUIDLocale = "" Then
                                                                                                    StrutturaOrigine.GUIDLocale = StrutturaLocale.GUID
                                                                                                    StrutturaOrigine.VersoreEsterno = versoreDX
                                                                                                    StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                                                                    StrutturaLocale.AreaStruttureCircostanti += StrutturaOrigine.Grafica.Lunghezza * StrutturaOrigine.Spessore
                                                                                                End If
                                                                                            End If
                                                                                        End If
                                                                                    End If
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Disperdente_chiuso_su_terreno
                                ' Ground floors already linked are skipped. So are those that lose
                                ' heat neither to the outside nor to the ground, since both flags
                                ' must be False for the skip.
                                If StrutturaOrigine.GUIDLocale() <> "" Then Continue For
                                If StrutturaOrigine.DisperdeVersoEsterno = False And StrutturaOrigine.DisperdeVersoTerreno = False Then Continue For
                                ' Shorter cascade than in the heated pass: CreaGangli at 0.1, then
                                ' at 0.8. A hit sets the owner, the negated zone id and the
                                ' outward vector.
                                StrutturaOrigine.CreaGangli(puntoCpoint, puntoCpiointUno, 0.1, versoreDX, versoreSX)
                                If PoligonoLocale.IsInside(puntoCpoint) Then
                                    StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                    StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                    StrutturaOrigine.VersoreEsterno() = versoreSX
                                Else
                                    If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                        StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                        StrutturaOrigine.VersoreEsterno() = versoreDX
                                        StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                    Else
                                        StrutturaOrigine.CreaGangli(puntoCpoint, puntoCpiointUno, 0.8, versoreDX, versoreSX)
                                        If PoligonoLocale.IsInside(puntoCpoint) Then
                                            StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                            StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                            StrutturaOrigine.VersoreEsterno() = versoreSX
                                        Else
                                            If PoligonoLocale.IsInside(puntoCpiointUno) Then
                                                StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                                StrutturaOrigine.VersoreEsterno() = versoreDX
                                                StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                            End If
                                        End If
                                    End If


                                End If

                            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Soffitto_verso_ambienti_aperti
                                ' Same skip rules as for ground floors. A ceiling matched here
                                ' gets idZona -1 instead of a negated IDZNR.
                                If StrutturaOrigine.GUIDLocale() <> "" Then Continue For
                                If StrutturaOrigine.DisperdeVersoEsterno = False And StrutturaOrigine.DisperdeVersoTerreno = False Then Continue For

                                Dim puntoCpunto As Point2D

                                puntoCpunto = New Point2D(StrutturaOrigine.Grafica.Punti(0).X + 0.1F, StrutturaOrigine.Grafica.Punti(0).Y + 0.1F)
                                If PoligonoLocale.IsInside(puntoCpunto) Then
                                    StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                    StrutturaOrigine.idZona = -1
                                End If

                                puntoCpunto = New Point2D(StrutturaOrigine.Grafica.Punti(0).X - 0.1F, StrutturaOrigine.Grafica.Punti(0).Y + 0.1F)
                                If PoligonoLocale.IsInside(puntoCpunto) Then
                                    StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                    StrutturaOrigine.idZona = -1
                                End If

                                puntoCpunto = New Point2D(StrutturaOrigine.Grafica.Punti(0).X - 0.1F, StrutturaOrigine.Grafica.Punti(0).Y - 0.1F)
                                If PoligonoLocale.IsInside(puntoCpunto) Then
                                    StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                    StrutturaOrigine.idZona = -1
                                End If

                                puntoCpunto = New Point2D(StrutturaOrigine.Grafica.Punti(0).X + 0.1F, StrutturaOrigine.Grafica.Punti(0).Y - 0.1F)
                                If PoligonoLocale.IsInside(puntoCpunto) Then
                                    StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                    StrutturaOrigine.idZona = -1
                                End If
                                ' Only when the 0.1 ring found nothing, a second ring of probes
                                ' closer to the point (0.032 across, 0.08 up or down) is tried.
                                If StrutturaOrigine.GUIDLocale() = "" Then
                                    'EB-5943
                                    puntoCpunto = New Point2D(StrutturaOrigine.Grafica.Punti(0).X + 0.032, StrutturaOrigine.Grafica.Punti(0).Y + 0.08)
                                    If PoligonoLocale.IsInside(puntoCpunto) Then
                                        StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                        StrutturaOrigine.idZona = -1
                                    End If
                                    puntoCpunto = New Point2D(StrutturaOrigine.Grafica.Punti(0).X - 0.032, StrutturaOrigine.Grafica.Punti(0).Y + 0.08)
                                    If PoligonoLocale.IsInside(puntoCpunto) Then
                                        StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                        StrutturaOrigine.idZona = -1
                                    End If
                                    puntoCpunto = New Point2D(StrutturaOrigine.Grafica.Punti(0).X - 0.032, StrutturaOrigine.Grafica.Punti(0).Y - 0.08)
                                    If PoligonoLocale.IsInside(puntoCpunto) Then
                                        StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                        StrutturaOrigine.idZona = -1
                                    End If
                                    puntoCpunto = New Point2D(StrutturaOrigine.Grafica.Punti(0).X + 0.032, StrutturaOrigine.Grafica.Punti(0).Y - 0.08)
                                    If PoligonoLocale.IsInside(puntoCpunto) Then
                                        StrutturaOrigine.GUIDLocale() = StrutturaLocale.GUID
                                        StrutturaOrigine.idZona = -1
                                    End If
                                End If


                            Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra_parete,
                                    Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra_tetto,
                                    Struttura.E_TIPO_OGGETTO_DISPERSIONI.porta_balcone,
                                    Struttura.E_TIPO_OGGETTO_DISPERSIONI.Lucernario,
                                    Struttura.E_TIPO_OGGETTO_DISPERSIONI.porta

                                nextVerso = ""

                                'rettangolo o poligono
                                Poligono2 = StrutturaOrigine.Grafica.GetPoligono(0, 0, nextGrafica, False, False)
                                If Poligono2 Is Nothing Then Continue For

                                If TestZone Then
                                    If nextGrafica.Left < PoligonoLocaleEstremiPlus.Left And _
                                        nextGrafica.Right < PoligonoLocaleEstremiPlus.Left Then
                                        Continue For
                                    End If
                                    If nextGrafica.Left > PoligonoLocaleEstremiPlus.Right And _
                                        nextGrafica.Right > PoligonoLocaleEstremiPlus.Right Then
                                        Continue For
                                    End If
                                    If nextGrafica.Bottom < PoligonoLocaleEstremiPlus.Bottom And _
                                        nextGrafica.Top < PoligonoLocaleEstremiPlus.Bottom Then
                                        Continue For
                                    End If
                                    If nextGrafica.Bottom > PoligonoLocaleEstremiPlus.Top And _
                                        nextGrafica.Top > PoligonoLocaleEstremiPlus.Top Then
                                        Continue For
                                    End If
                                End If

                                ' Stricter than the heated pass: the room centroid must lie inside
                                ' both the opening and the room, because the centroid of a
                                ' non-convex room can fall outside it.
                                puntoCpoint = PoligonoLocale.GetCentroid.Value
                                If Poligono2.IsInside(puntoCpoint) Then
                                    If PoligonoLocale.IsInside(puntoCpoint) Then
                                        nextVerso = StrutturaLocale.GUID
                                        StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                    End If
                                End If

                                ' Opening centroid test, run only if the first test failed; it
                                ' also re-checks that the centroid is inside the opening itself.
                                puntoCpoint = Poligono2.GetCentroid.Value
                                If PoligonoLocale.IsInside(puntoCpoint) And nextVerso = "" Then
                                    If Poligono2.IsInside(puntoCpoint) Then
                                        nextVerso = StrutturaLocale.GUID
                                        StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                    End If
                                End If

                                ' Overlap fallback: here any intersection piece with absolute area
                                ' above 0.5 is enough, whereas the heated pass uses 0.1 and looks
                                ' only at the first piece.
                                If nextVerso = "" Then

                                    ListaPoligoni = New List(Of Polygon2D)
                                    ListaPoligoni2 = New List(Of Polygon2D)

                                    ListaPoligoni.Add(PoligonoLocale)
                                    ListaPoligoni2.Add(Poligono2)
                                    Err().Clear()
                                    ListaPoligoni2 = Polygon2D.GetIntersection(ListaPoligoni, ListaPoligoni2)
                                    If Err().Number > 0 AndAlso d Then
                                        StrutturaOrigine.Grafica.Selezionata = True

                                    End If
                                    If ListaPoligoni2 IsNot Nothing Then
                                        If ListaPoligoni2.Count > 0 Then
                                            For iT As Integer = 0 To ListaPoligoni2.Count - 1
                                                If Math.Abs(ListaPoligoni2(iT).GetArea) > 0.5 Then
                                                    nextVerso = StrutturaLocale.GUID
                                                    StrutturaOrigine.IDZNR = -StrutturaLocale.idZona
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    End If
                                End If

                                ' The room is appended to whatever heated rooms the opening
                                ' already holds, so one opening can list rooms of both kinds.
                                If nextVerso <> "" Then StrutturaOrigine.GUIDLocale() &= nextVerso & ";"
                        End Select
                    Next
                End If
            Next
        Next
        'STEP2: Dispersioni
        If sonoLogical Then
            prof1.Stop()
            My.Computer.FileSystem.WriteAllText(nfprof1, $"step 2:{prof1.ElapsedMilliseconds.ToString}{vbCrLf}", True)
            prof1.Restart()
        End If

        ' Step 2: thermal bridges (ListaPONTI) without a room take the links of the first wall
        ' whose enlarged footprint contains the bridge's reference point.
        For ii As Integer = 0 To pEdificio.Livelli.Count - 1
            Dim numStrutt As Integer = pEdificio.Livelli(ii).Strutture.ListaPONTI.Count - 1
            Dim k As Integer = 0
            For kz = 0 To numStrutt
                k = pEdificio.Livelli(ii).Strutture.ListaPONTI(kz)
                StrutturaOrigine = pEdificio.Livelli(ii).Strutture(k)
                ' A bridge already linked by an earlier pass keeps its link.
                If StrutturaOrigine.GUIDLocale <> "" Then Continue For

                Dim numStruttM As Integer = pEdificio.Livelli(ii).Strutture.ListaMURI.Count - 1

                Dim puntoPerimetro As Point2D
                For m = 0 To numStruttM
                    Dim km As Integer = pEdificio.Livelli(ii).Strutture.ListaMURI(m)
                    Dim StrutturaTrovata = pEdificio.Livelli(ii).Strutture(km)

                    ' Wall footprint used for containment; it is trimmed, oriented and enlarged in
                    ' place before the test.
                    Dim Perimetro As Polygon2D = StrutturaTrovata.Grafica.GetPoligonoTrimmato(0)

                    'definizione poligono da cui scaturisce ponte
                    If StrutturaOrigine.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.Disperdente_chiuso_su_terreno Then
                        ' A Disperdente_chiuso_su_terreno bridge is tested at the midpoint of its
                        ' two points; any other bridge is tested at its first point. Example:
                        ' (0,0) and (4,0) give (2,0).
                        puntoPerimetro = New Point2D((StrutturaOrigine.Grafica.Punti(0).X + StrutturaOrigine.Grafica.Punti(1).X) / 2, (StrutturaOrigine.Grafica.Punti(0).Y + StrutturaOrigine.Grafica.Punti(1).Y) / 2)
                    Else
                        puntoPerimetro = New Point2D(StrutturaOrigine.Grafica.Punti(0).X, StrutturaOrigine.Grafica.Punti(0).Y)
                    End If

                    ' A negative area means the opposite winding; reversing it first means Outset
                    ' always works on a positively oriented outline.
                    If Perimetro.GetArea < 0 Then
                        Perimetro.Reverse()
                    End If
                    ' Growing the footprint by 0.1 lets a bridge drawn on the wall edge still
                    ' count as inside.
                    Perimetro.Outset(0.1F)
                    If Perimetro.IsInside(puntoPerimetro) Then
                        ' The bridge copies the wall's room, zone, unheated-zone id, local id and
                        ' outward vector. Exit For makes the first matching wall in ListaMURI win.
                        StrutturaOrigine.GUIDLocale = StrutturaTrovata.GUIDLocale
                        ' Only the first GUID of a shared wall's list is kept. Example: "A;B"
                        ' becomes "A", and "A;" becomes "A".
                        If StrutturaOrigine.GUIDLocale.Contains(";") Then StrutturaOrigine.GUIDLocale = Split(StrutturaOrigine.GUIDLocale, ";")(0)
                        StrutturaOrigine.IDZNR = StrutturaTrovata.IDZNR
                        StrutturaOrigine.idZona = StrutturaTrovata.idZona
                        StrutturaOrigine.idLocale = StrutturaTrovata.idLocale
                        StrutturaOrigine.VersoreEsterno = StrutturaTrovata.VersoreEsterno
                        Exit For
                    End If
                Next
                ' Fallback for bridges that touch no wall: use a structure whose GUID appears in
                ' GUIDStrutturaAssociata. It must already have idZona > 0 and idLocale > 0, and k
                ' <> ir excludes the bridge itself.
                If StrutturaOrigine.GUIDLocale = "" AndAlso StrutturaOrigine.GUIDStrutturaAssociata <> "" Then
                    For ir As Integer = 0 To pEdificio.Livelli(ii).Strutture.Count - 1
                        ' Contains is a substring test on the associated-GUID text, so several
                        ' GUIDs can be stored there; the first matching structure in list order is
                        ' used.
                        If k <> ir AndAlso StrutturaOrigine.GUIDStrutturaAssociata.Contains(pEdificio.Livelli(ii).Strutture(ir).GUID) AndAlso pEdificio.Livelli(ii).Strutture(ir).idZona > 0 AndAlso pEdificio.Livelli(ii).Strutture(ir).idLocale > 0 Then
                            StrutturaOrigine.idZona = pEdificio.Livelli(ii).Strutture(ir).idZona
                            StrutturaOrigine.idLocale = pEdificio.Livelli(ii).Strutture(ir).idLocale
                            StrutturaOrigine.GUIDLocale = pEdificio.Livelli(ii).Strutture(ir).GUIDLocale
                            If StrutturaOrigine.GUIDLocale.Contains(";") Then StrutturaOrigine.GUIDLocale = Split(StrutturaOrigine.GUIDLocale, ";")(0)
                            StrutturaOrigine.IDZNR = pEdificio.Livelli(ii).Strutture(ir).IDZNR
                            StrutturaOrigine.VersoreEsterno = pEdificio.Livelli(ii).Strutture(ir).VersoreEsterno
                            Exit For
                        End If
                    Next
                End If
                ' A bridge still without a room is reported with its level, Codice and Nome, and
                ' stays unlinked.
                If StrutturaOrigine.GUIDLocale = "" Then
                    pErrori.Add(pEdificio.Livelli(ii).ToString & My.Resources._Il_ponte_termico & StrutturaOrigine.Codice & StrutturaOrigine.Nome & My.Resources._non_è_associato_a_nessun_loca)
                End If
            Next
        Next

        'STEP3: mancanti

        If sonoLogical Then
            prof1.Stop()
            My.Computer.FileSystem.WriteAllText(nfprof1, $"step 3:{prof1.ElapsedMilliseconds.ToString}{vbCrLf}", True)
            prof1.Restart()
        End If

        ' Step 3: openings hosted by each wall are repositioned from the wall's geometry and
        ' inherit the wall's links.
        For ii As Integer = 0 To pEdificio.Livelli.Count - 1
            Dim numStrutt As Integer = pEdificio.Livelli(ii).Strutture.ListaMURI.Count - 1
            Dim k As Integer = 0
            For kz = 0 To numStrutt
                k = pEdificio.Livelli(ii).Strutture.ListaMURI(kz)
                StrutturaOrigine = pEdificio.Livelli(ii).Strutture(k)

                Dim lstFinestreInMuro As List(Of Struttura)
                ' Openings hosted by this wall, looked up by the wall's GUID; walls without
                ' openings are skipped.
                lstFinestreInMuro = pEdificio.Livelli(ii).Strutture.GetFinestre(StrutturaOrigine.GUID, False)

                If lstFinestreInMuro.Count = 0 Then Continue For

                Dim PuntoAssiPMo As Point2D
                Dim PuntoAssiP1M1 As Point2D
                Dim PuntoAssiPMi As Point2D
                Dim punto_mezzo As Point2D

                ' GetVertex fills four reference points of the wall. The opening positions below
                ' are measured from the midpoint between PuntoAssiPMo and punto_mezzo.
                StrutturaOrigine.GetVertex(PuntoAssiPMo, PuntoAssiP1M1, PuntoAssiPMi, punto_mezzo)

                Dim PuntoMedio As New Point2D((PuntoAssiPMo.X + punto_mezzo.X) / 2, (PuntoAssiPMo.Y + punto_mezzo.Y) / 2)

                Dim versoreX As Single = StrutturaOrigine.Versore_Dx
                Dim versoreY As Single = StrutturaOrigine.Versore_Dy

                Dim versoreX_VE As Single = StrutturaOrigine.VersoreEsterno.X
                Dim versoreY_VE As Single = StrutturaOrigine.VersoreEsterno.Y
                Dim shiftX_VE As Single = StrutturaOrigine.Spessore / 2 + 0.0001
                For jj = 0 To lstFinestreInMuro.Count - 1
                    ' The three named alignments fix the offset from the wall axis along
                    ' VersoreEsterno: +Spessore/2, -Spessore/2 or 0. Any other alignment keeps the
                    ' value already in Finestra_Allineamento_UserInput.
                    Select Case lstFinestreInMuro(jj).Finestra_Allineamento

                        Case Struttura.E_TIPO_ALLINEAMENTO_FINESTRA.InternoMuro
                            lstFinestreInMuro(jj).Finestra_Allineamento_UserInput = StrutturaOrigine.Spessore / 2

                        Case Struttura.E_TIPO_ALLINEAMENTO_FINESTRA.EsternoMuro
                            lstFinestreInMuro(jj).Finestra_Allineamento_UserInput = -StrutturaOrigine.Spessore / 2

                        Case Struttura.E_TIPO_ALLINEAMENTO_FINESTRA.Centrato
                            lstFinestreInMuro(jj).Finestra_Allineamento_UserInput = 0

                    End Select
                    ' Offset and shift always add up to Spessore/2 + 0.0001. Example with Spessore
                    ' 0.3: InternoMuro gives offset 0.15 and shift 0.0001, EsternoMuro gives -0.15
                    ' and 0.3001, and both end 0.1501 from the axis.
                    shiftX_VE = StrutturaOrigine.Spessore / 2 + 0.0001 - lstFinestreInMuro(jj).Finestra_Allineamento_UserInput
                    lstFinestreInMuro(jj).Verso = StrutturaOrigine.Verso
                    lstFinestreInMuro(jj).VersoreEsterno = StrutturaOrigine.VersoreEsterno
                    ' The opening's midpoint moves DistanzadaP1 along the wall direction, then the
                    ' alignment offset along VersoreEsterno. Example: direction (1,0),
                    ' VersoreEsterno (0,1), start (0,0), DistanzadaP1 2 and offset 0.15 give (2,
                    ' 0.15).
                    lstFinestreInMuro(jj).PuntoMedio = New PointF(PuntoMedio.X + versoreX * lstFinestreInMuro(jj).DistanzadaP1 + lstFinestreInMuro(jj).Finestra_Allineamento_UserInput * versoreX_VE, PuntoMedio.Y + versoreY * lstFinestreInMuro(jj).DistanzadaP1 + lstFinestreInMuro(jj).Finestra_Allineamento_UserInput * versoreY_VE)
                    ' The external point lies just past the wall face along VersoreEsterno,
                    ' whatever the alignment. Continuing the example: (2, 0.15 + 0.0001) = (2,
                    ' 0.1501).
                    lstFinestreInMuro(jj).PuntoEsterno = New PointF(lstFinestreInMuro(jj).PuntoMedio.X + versoreX_VE * shiftX_VE, lstFinestreInMuro(jj).PuntoMedio.Y + versoreY_VE * shiftX_VE)
                    ' This replaces the room list found for the opening by the opening passes of
                    ' step 2 with the host wall's GUIDLocale, which may itself be a ";" list.
                    lstFinestreInMuro(jj).GUIDLocale = StrutturaOrigine.GUIDLocale
                Next

            Next

            ' Structures in ListaVELUX that have a parent (GUIDMadre) take the parent's GUIDLocale
            ' as it stands after the wall step above.
            Dim numStruttVelu As Integer = pEdificio.Livelli(ii).Strutture.ListaVELUX.Count - 1
            Dim kV As Integer = 0
            For kz = 0 To numStruttVelu
                kV = pEdificio.Livelli(ii).Strutture.ListaVELUX(kz)
                StrutturaOrigine = pEdificio.Livelli(ii).Strutture(kV)
                If StrutturaOrigine.GUIDMadre <> "" Then
                    StrutturaOrigine.GUIDLocale = pEdificio.Livelli(ii).Strutture.Find(StrutturaOrigine.GUIDMadre).GUIDLocale
                End If
            Next

        Next

        'pulizia punti vicini
        Coperture_CollassaPunti()

        ' The final timing line is appended, and the stopwatch is released so the next run creates
        ' a fresh one.
        If sonoLogical Then
            prof1.Stop()
            My.Computer.FileSystem.WriteAllText(nfprof1, $"step finale:{prof1.ElapsedMilliseconds.ToString}{vbCrLf}", True)
            prof1 = Nothing

        End If
    End Sub

End Class
End Namespace
