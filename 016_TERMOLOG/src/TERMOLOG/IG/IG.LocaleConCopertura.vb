' Computes, for one room on a building level, its net and gross volumes when cover or floor
' structures of the same level overlap its footprint, or returns the room solid cut by them for
' drawing. The main function collects every overlapping cover or floor as Eyeshot solids. It
' subtracts their footprints from the room's footprint so the uncovered remainder becomes flat
' cutting slabs at ceiling height, then cuts an extruded room prism with all of them. Results go
' into the room object (ListaPoligoniCoperture, VolumeNetto, VolumeLordo) and into the ByRef
' LocaleDisegnato. Level heights and structures come from the shared pEdificio. A shared helper
' maps table codes to structure types, and another normalizes a floor's group string.
Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl


    'questa funzione calcola coperture e pavimenti appartenenti ad un locale, calcolando il volume LORDO e il volume NETTO
    Public Function Dispersioni_CalcolaLocaleConCopertura(ByVal locale As Archivi.ElementiGrafici.Struttura, piano As Integer, ByVal PerDisegno As Boolean, ByRef LocaleDisegnato As devDept.Eyeshot.Entities.Solid) As Boolean
        ' IsCopertura and isPavimento record whether any overlapping cover or floor was found.
        ' pavofind, coperturafind and isPavCorDaTaglio are set later and choose the divisors used
        ' for the gross volume.
        Dim IsCopertura As Boolean
        Dim isPavimento As Boolean
        Dim pavofind As Boolean
        Dim HspessoreCorrente As Single
        ' vol first holds the cut room volume and is then reused for wall volume. volloc sums
        ' thickness intersections, and VolumeFuoriSpessoreCopertura sums the share that projects
        ' above the slab.
        Dim vol As Double
        Dim volloc As Double
        Dim VolumeFuoriSpessoreCopertura As Double
        Dim coperturafind As Boolean
        Dim isPavCorDaTaglio As Boolean

        ' With On Error Resume Next, any runtime error, such as indexing an empty boolean result,
        ' resumes at the next statement, so variables can stay at 0 or Nothing.
        On Error Resume Next
        ' Reset on every call, so the list holds only polygons built in this call: each
        ' overlapping structure's polygon plus each uncovered leftover region.
        locale.ListaPoligoniCoperture = New List(Of List(Of devDept.Geometry.Point3D))
        ' ListaSolidi and ListaIsCoperturaDaTaglio also receive the leftover slabs, while
        ' ListaSolidiSpessore and ListaSpessoriCoperture do not, so the four lists share indices
        ' only for the structure entries.
        Dim ListaSolidi As New List(Of devDept.Eyeshot.Entities.Solid)
        Dim ListaSolidiSpessore As New List(Of devDept.Eyeshot.Entities.Solid)
        Dim ListaSpessoriCoperture As New List(Of Single)
        Dim ListaSuperfici As New List(Of devDept.Eyeshot.Entities.PlanarSurface)
        Dim spessoreSolaio As Single

        Dim ListaIsCoperturaDaTaglio As New List(Of Boolean)

        ' Both footprints get the same normalization and 4-decimal rounding. pol2DLocale drives
        ' the area, overlap tests and the room prism, while the version built with False seeds the
        ' leftover region.
        Dim pol2DLocale As WW.Math.Geometry.Polygon2D = locale.Grafica.GetPoligono
        Dim pol2DLocale_non_arr As WW.Math.Geometry.Polygon2D = locale.Grafica.GetPoligono(, , , False)
        Dispersioni_CalcolaCoperture_PoligonoNonChiusoSuSeStesso(pol2DLocale_non_arr)
        Dispersioni_CalcolaCoperture_PoligonoNonChiusoSuSeStesso(pol2DLocale)
        'arrotondo a 4 decimali
        Dispersioni_CalcolaCoperture_PoligonoArrotondato(pol2DLocale_non_arr, 4)
        Dispersioni_CalcolaCoperture_PoligonoArrotondato(pol2DLocale, 4)

        Dim pol2DFoglioScarto As New List(Of WW.Math.Geometry.Polygon2D) 'utilizzo questo poligono di appoggio, per contenere eventuali rimanenze delle tagliate di un poligono coperture che non trovano mai altre coperture per effettuare il taglio
        ' The leftover starts as the whole room; each overlapping footprint is subtracted, leaving
        ' only the uncovered parts.
        pol2DFoglioScarto.Add(pol2DLocale_non_arr)
        Dim pol2DCoperture As New List(Of WW.Math.Geometry.Polygon2D) 'poligono della copertura corrente da sottrarre alle rimanenze
        ' Starting at Single.MinValue lets the first Math.Max take the first height. If nothing
        ' overlaps, IsCopertura stays False and the early return happens before this value is
        ' used.
        Dim Hspessoreloc As Single = Single.MinValue
        ' Full level height, e.g. hPav 0.3 + hNetta 2.7 + hSof 0.3 = 3.3.
        spessoreSolaio = pEdificio.Livelli(piano).hPav + pEdificio.Livelli(piano).hNetta + pEdificio.Livelli(piano).hSof

        For iStruttura As Integer = 0 To pEdificio.Livelli(piano).Strutture.Count - 1
            Dim Struttura As Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(piano).Strutture(iStruttura)
            If Struttura.IsCopertura OrElse Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO Then

                Dim pol2D_COPERTURE As WW.Math.Geometry.Polygon2D = Struttura.Grafica.GetPoligono
                Dispersioni_CalcolaCoperture_PoligonoNonChiusoSuSeStesso(pol2D_COPERTURE)
                Dispersioni_CalcolaCoperture_PoligonoArrotondato(pol2D_COPERTURE, 4)

                ' The area comparison decides which polygon goes first to the segment helper, the
                ' smaller one first.
                If System.Math.Abs(pol2D_COPERTURE.GetArea) < System.Math.Abs(pol2DLocale.GetArea) Then
                    Dispersioni_CalcolaCoperture_PoligonoChePassaSuiSegmentiDiUnPoligono2D(pol2D_COPERTURE, pol2DLocale)
                Else
                    Dispersioni_CalcolaCoperture_PoligonoChePassaSuiSegmentiDiUnPoligono2D(pol2DLocale, pol2D_COPERTURE)
                End If

                ' The overlap test variant depends on isLogical. A non-overlapping structure is
                ' skipped entirely: no solids, no subtraction, no flags.
                If Strumenti.Programma.isLogical Then
                    If Not Archivi.ElementiGrafici.Primitiva.StruttureSovrapposteAlt(pol2D_COPERTURE, pol2DLocale) Then Continue For
                Else
                    If Not Archivi.ElementiGrafici.Primitiva.StruttureSovrapposte(pol2D_COPERTURE, pol2DLocale) Then Continue For

                End If

                Dim poligonoCoperturaEyeCorrente As List(Of devDept.Geometry.Point3D)


                ' After each call, Hspessoreloc keeps the largest HspessoreCorrente seen, which
                ' later sets the room prism height.
                poligonoCoperturaEyeCorrente = Struttura.Grafica.GetPoligono3DEye(Struttura.Spessore, spessoreSolaio, HspessoreCorrente, 4)
                Hspessoreloc = Math.Max(Hspessoreloc, HspessoreCorrente)


                ' If CreatePlanar gives Nothing, no solids are added, but the footprint is still
                ' subtracted and the flags are still set below.
                Dim mshCorrente As devDept.Eyeshot.Entities.Mesh = devDept.Eyeshot.Entities.Mesh.CreatePlanar(poligonoCoperturaEyeCorrente)

                If Not mshCorrente Is Nothing Then


                    locale.ListaPoligoniCoperture.Add(poligonoCoperturaEyeCorrente)

                    'cloniamo la mesh e la estrudiamo

                    Dim mshcopy1 As devDept.Eyeshot.Entities.Mesh = mshCorrente.Clone
                    ' The clone taken before this line stays flat: mshCorrente becomes a 10-unit
                    ' cutter, while mshcopy1 is extruded by the structure thickness for volume
                    ' measurement.
                    mshCorrente.ExtrudePlanar(0, 0, 10)

                    If PerDisegno Then
                        If locale.deltaHSopra <> 0 Then
                            ' Only when drawing: a direction is built from the first triangle's
                            ' three vertices, normalized, flipped so Z is not positive, and the
                            ' cutter is shifted along it by deltaHSopra.
                            Dim direzioneTraslazione As devDept.Geometry.Vector3D = New devDept.Geometry.Vector3D(mshCorrente.Vertices(mshCorrente.Triangles(0).V1), mshCorrente.Vertices(mshCorrente.Triangles(0).V2), mshCorrente.Vertices(mshCorrente.Triangles(0).V3)) 'direzione (è unica size/normal)
                            direzioneTraslazione.Normalize()
                            If direzioneTraslazione.Z > 0 Then direzioneTraslazione.Negate()
                            mshCorrente.Translate(direzioneTraslazione * locale.deltaHSopra) 'delta hsopra sarà negativo in questo caso

                        End If

                    End If
                    Dim solidoCopertura As devDept.Eyeshot.Entities.Solid = mshCorrente.ConvertToSolid
                    ListaSolidi.Add(solidoCopertura)
                    ListaSpessoriCoperture.Add(Struttura.Spessore)
                    'esrudiamo anche per il calcolo del volume
                    mshcopy1.ExtrudePlanar(0, 0, Struttura.Spessore)
                    Dim solidoSP As devDept.Eyeshot.Entities.Solid = mshcopy1.ConvertToSolid
                    ListaSolidiSpessore.Add(solidoSP)

                    ' Divisore above 1 marks the structure as cut; this later sets
                    ' isPavCorDaTaglio and halves its thickness volume.
                    If Struttura.Divisore > 1 Then
                        ListaIsCoperturaDaTaglio.Add(True)
                    Else
                        ListaIsCoperturaDaTaglio.Add(False)
                    End If

                End If

                pol2DCoperture.Clear()
                pol2DCoperture.Add(pol2D_COPERTURE)

                ' If the difference is Nothing, the leftover stays unchanged. If it is empty, the
                ' room is fully covered and the leftover becomes empty.
                Dim pol2DcorrenteRimanente As List(Of WW.Math.Geometry.Polygon2D) = WW.Math.Geometry.Polygon2D.GetDifference(pol2DFoglioScarto, pol2DCoperture)

                If Not IsNothing(pol2DcorrenteRimanente) Then

                    pol2DFoglioScarto.Clear()
                    If pol2DcorrenteRimanente.Count > 0 Then
                        pol2DFoglioScarto.AddRange(pol2DcorrenteRimanente.ToArray())
                    Else


                    End If

                End If

                If Struttura.IsCopertura Then
                    ' coperture
                    IsCopertura = True

                Else
                    ' pavimenti
                    isPavimento = True


                End If


            End If

        Next
        ' Floors alone also send the room down the cutting path.
        If IsCopertura = False AndAlso isPavimento = True Then IsCopertura = True

        ' sto costruendo il locale maggiore con tutte le coperture che l'utente ha predisposto
        If IsCopertura Then
            ' Each leftover region becomes a polygon at z = hPav + hNetta (e.g. 3.0) extruded 10
            ' units, acting as a flat ceiling cutter with no thickness solid and no cut flag.
            For i1 As Integer = 0 To pol2DFoglioScarto.Count - 1
                Dim mshCorrente As devDept.Eyeshot.Entities.Mesh
                Dim poligonoCoperturaEyeCorrente As New List(Of devDept.Geometry.Point3D)
                Dispersioni_CalcolaCoperture_PoligonoNonChiusoSuSeStesso(pol2DFoglioScarto(i1))


                For i2 As Integer = 0 To pol2DFoglioScarto(i1).Count - 1


                    poligonoCoperturaEyeCorrente.Add(New devDept.Geometry.Point3D(pol2DFoglioScarto(i1)(i2).X, pol2DFoglioScarto(i1)(i2).Y, pEdificio.Livelli(piano).hPav + pEdificio.Livelli(piano).hNetta))


                Next

                Dispersioni_CalcolaCoperture_PoligonoEyeChiusoBene(poligonoCoperturaEyeCorrente)
                ' Regions with 3 or fewer points after closing are skipped.
                If poligonoCoperturaEyeCorrente.Count > 3 Then
                    mshCorrente = devDept.Eyeshot.Entities.Mesh.CreatePlanar(poligonoCoperturaEyeCorrente)
                    mshCorrente.ExtrudePlanar(0, 0, 10)

                    ListaSolidi.Add(mshCorrente.ConvertToSolid)
                    ListaIsCoperturaDaTaglio.Add(False)
                    locale.ListaPoligoniCoperture.Add(poligonoCoperturaEyeCorrente)
                End If
            Next


        End If

        ' Abs keeps the area non-negative whatever sign GetArea returns; it is used for every
        ' area-times-height term below.
        Dim areaCalcolata As Single = Math.Abs(pol2DLocale.GetArea)
        Dim poligonoEyeCorrente As New List(Of devDept.Geometry.Point3D)


        ' The room footprint is placed at floor level z = hPav.
        For i3 As Integer = 0 To pol2DLocale.Count - 1
            Dim punto2D As WW.Math.Point2D = pol2DLocale(i3)
            poligonoEyeCorrente.Add(New devDept.Geometry.Point3D(punto2D.X, punto2D.Y, pEdificio.Livelli(piano).hPav))
        Next

        Dispersioni_CalcolaCoperture_PoligonoEyeChiusoBene(poligonoEyeCorrente)
        Dim mshCorrenteP As devDept.Eyeshot.Entities.Mesh = devDept.Eyeshot.Entities.Mesh.CreatePlanar(poligonoEyeCorrente)

        ' With no overlapping cover or floor, the result is a plain prism, e.g. hNetta 2.7 -
        ' deltaHSotto 0.2 - deltaHSopra 0 = 2.5 high, raised by 0.2. It returns False and sets no
        ' volumes.
        If Not IsCopertura Then
            If Not mshCorrenteP Is Nothing Then


                mshCorrenteP.ExtrudePlanar(0, 0, pEdificio.Livelli(piano).hNetta - locale.deltaHSotto - locale.deltaHSopra)

            End If

            LocaleDisegnato = mshCorrenteP.ConvertToSolid
            If locale.deltaHSotto > 0 Then LocaleDisegnato.Translate(0, 0, locale.deltaHSotto)
            Return False
        End If

        ' Otherwise the prism rises 0.01 above the highest cover point so every cutter fully
        ' crosses it.
        If Not mshCorrenteP Is Nothing Then mshCorrenteP.ExtrudePlanar(0, 0, Hspessoreloc + 0.01)

        'nb : per il locale non faccio subire nessuna traslazione ma mi limito a spingerlo verso l'interno per fare un taglio migliore (per la copertura che lo interseca)
        If PerDisegno Then
            If locale.deltaHSotto <> 0 Then mshCorrenteP.Translate(0, 0, locale.deltaHSotto) 'deltahsotto è negativo

        End If

        Dim SolidoLocale As devDept.Eyeshot.Entities.Solid
        Dim NuovoSolido As devDept.Eyeshot.Entities.Solid

        If IsCopertura Then
            Dim vol2 As Double

            SolidoLocale = Nothing
            NuovoSolido = Nothing

            If Not mshCorrenteP Is Nothing Then
                ' SolidoLocale is cut progressively, while NuovoSolido stays the uncut prism for
                ' the thickness intersections.
                SolidoLocale = mshCorrenteP.ConvertToSolid

                NuovoSolido = SolidoLocale.Clone
            End If
            Dim CalcolaDispersione As Boolean = (locale.deltaHSopra <> 0)
            If Not SolidoLocale Is Nothing Then
                ' Each cutter gets up to 10 attempts. If the difference's first piece is under 1,
                ' Continue For retries without the jitter or the thickness step. After contact the
                ' loop exits; on no contact the cutter is nudged by up to 0.01 in x and y and
                ' tried again.
                For i As Integer = 0 To ListaSolidi.Count - 1

                    Dim pavocorfind As Boolean = False

                    For i3 As Integer = 1 To 10

                        Dim DizionariodiSolidi() As devDept.Eyeshot.Entities.Solid = devDept.Eyeshot.Entities.Solid.Difference(SolidoLocale, ListaSolidi(i), 0)
                        Dim DizionariodiSolidiIntorno() As devDept.Eyeshot.Entities.Solid = devDept.Eyeshot.Entities.Solid.Intersection(SolidoLocale, ListaSolidi(i), 0)
                        If Not DizionariodiSolidiIntorno Is Nothing AndAlso Not DizionariodiSolidi Is Nothing Then

                            If DizionariodiSolidiIntorno.Length > 0 Then


                                pavocorfind = True 'vuol dire che lo ha toccato
                                If Dispersioni_CalcolaLocaliConCopertura_lcolaVolume(DizionariodiSolidi(0)) < 1 Then Continue For 'questo significherebbe che una copertura ha tagliato il pavimento, ma che tale volume è quasi nullo, quindi ignoro e cerco la prossima copertura

                                ' The union of the difference pieces becomes the new room solid
                                ' for the next cutters.
                                SolidoLocale = devDept.Eyeshot.Entities.Solid.Union(DizionariodiSolidi)(0).Clone

                                coperturafind = True
                                If ListaIsCoperturaDaTaglio(i) Then isPavCorDaTaglio = True

                            End If
                        End If

                        ' The index guard limits the thickness step to structure solids, excluding
                        ' the leftover slabs.
                        If pavocorfind AndAlso i <= ListaSolidiSpessore.Count - 1 Then
                            ' se ho trovato il solido-pavimento in intersezione, proseguo col calcolo della dispersione dovuta allo spessore


                            Dim DizionariodiSolidiSpessore() As devDept.Eyeshot.Entities.Solid = devDept.Eyeshot.Entities.Solid.Difference(NuovoSolido, ListaSolidiSpessore(i), 0)

                            Dim DizionariodiSolidiIntornoSpessore() As devDept.Eyeshot.Entities.Solid = devDept.Eyeshot.Entities.Solid.Intersection(NuovoSolido, ListaSolidiSpessore(i), 0)

                            If Not DizionariodiSolidiIntornoSpessore Is Nothing AndAlso Not DizionariodiSolidiSpessore Is Nothing Then

                                If DizionariodiSolidiIntornoSpessore.Length > 0 Then

                                    ' Example: vol2 = 6, deltaHSopra 0.1, thickness 0.3 gives 6 ×
                                    ' 0.1 / 0.3 = 2 added above the slab. A thickness of 0 is
                                    ' skipped, avoiding division by zero.
                                    vol2 = Dispersioni_CalcolaLocaliConCopertura_lcolaVolume(DizionariodiSolidiIntornoSpessore(0))
                                    If CalcolaDispersione Then
                                        'calcolo il volume che sporge dallo spessore del solaio, verso l'alto
                                        If ListaSpessoriCoperture(i) > 0 Then _
                                        VolumeFuoriSpessoreCopertura += (vol2 * locale.deltaHSopra / ListaSpessoriCoperture(i))
                                    End If

                                    ' Tiny overlaps leave the attempts loop without adding volume.
                                    ' A cut structure counts half, e.g. 6 becomes 3 in volloc.
                                    If vol2 < 0.1 Then Exit For 'questo significherebbe che una copertura ha tagliato il pavimento, ma che tale volume è quasi nullo, quindi ignoro e cerco la prossima copertura
                                    If ListaIsCoperturaDaTaglio(i) Then vol2 = vol2 / 2

                                    volloc += vol2

                                End If
                            End If

                        End If
                        If pavocorfind Then Exit For 'Exit dopo aver trovato il pavimento

                        ListaSolidi(i).Translate(0.0 + (0.01) * Rnd(1), (0.01) * Rnd(1), (0)) 'ora vario anche le x, y per superare il problema che facciamo una struttura complicata
                    Next

                Next
                ' Without any successful cut, vol stays 0, and VolumeNetto falls back to area ×
                ' hNetta, e.g. 20 × 2.7 = 54.
                If coperturafind Then

                    vol = Dispersioni_CalcolaLocaliConCopertura_lcolaVolume(SolidoLocale)
                End If

            End If

            ' Drawing mode returns the cut solid and writes no volumes.
            If PerDisegno Then


                LocaleDisegnato = SolidoLocale

                Return True

            Else
                ' Calcolo dei volumi
                locale.VolumeNetto = CSng(vol)

                If locale.VolumeNetto = 0 Then

                    locale.VolumeNetto = CSng(areaCalcolata * pEdificio.Livelli(piano).hNetta)

                End If

                ' Calcolo del volume lordo - di partenza è fatto il volume netto
                vol = 0


                For i As Integer = 0 To pEdificio.Livelli(piano).Strutture.Count - 1

                    Dim struttura As Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(piano).Strutture(i)
                    ' Contains is a substring match on the room GUID. Only a linked floor with
                    ' Divisore above 1 sets pavofind.
                    If struttura.IsPavimento AndAlso struttura.GUIDLocale <> "" AndAlso struttura.GUIDLocale.Contains(locale.GUID) Then

                        If struttura.Divisore > 1 Then
                            '  devo capire se è divisa per 2 o per più di 2 cioè se è prevista come pavimento diviso, quindi ci interessa sapere che non è divisa in due in questo caso, senza intaccare il valore di deltahsotto
                            pavofind = True
                            Exit For
                        End If

                    End If
                Next

                ' Calcolo del volume lordo - nel caso ci sia una copertura
                Dim denominatorespessore As Single
                Dim denominatorecop As Single
                ' pavofind halves the hPav share (denominatorespessore), and isPavCorDaTaglio
                ' halves the hSof share (denominatorecop). When neither holds, both divisors stay
                ' at 1.
                If isPavCorDaTaglio And pavofind Then
                    denominatorespessore = 2
                    denominatorecop = 2
                ElseIf isPavCorDaTaglio And Not pavofind Then
                    denominatorespessore = 1
                    denominatorecop = 2
                ElseIf Not isPavCorDaTaglio And pavofind Then
                    denominatorespessore = 2
                    denominatorecop = 1
                ElseIf Not isPavCorDaTaglio And Not pavofind Then
                    ' sia il pavimento che la copertura toccano solo il livello del solaio quindi non vi è alcuna divisione
                    denominatorespessore = 1
                    denominatorecop = 1
                Else
                    denominatorespessore = 1
                    denominatorecop = 1
                End If

                For i As Integer = 0 To pEdificio.Livelli(piano).Strutture.Count - 1

                    Dim struttura As Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(piano).Strutture(i)

                    If struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO And struttura.GUIDLocale.Contains(locale.GUID) Then

                        ' calcolo tridimensionale

                        Dim DifferenzaSolidoMuro As devDept.Eyeshot.Entities.Solid = Nothing
                        ' Example with hPav 0.3, hNetta 2.7, hSof 0.3, denominatorespessore 2 and
                        ' denominatorecop 1: the arguments are 0.3 - 0.15 = 0.15 and 0.15 + 2.7 +
                        ' 0.3 = 3.15.
                        DifferenzaSolidoMuro = Tred_GetSolidoMuro(struttura, pEdificio.Livelli(piano).hPav - pEdificio.Livelli(piano).hPav / denominatorespessore, CSng(pEdificio.Livelli(piano).hPav / denominatorespessore + pEdificio.Livelli(piano).hNetta + pEdificio.Livelli(piano).hSof / denominatorecop))

                        ' The copy keeps the whole wall for measuring intersections, while
                        ' DifferenzaSolidoMuro is cut by each solid in turn.
                        Dim DifferenzaSolidoMurocopia As devDept.Eyeshot.Entities.Solid = DifferenzaSolidoMuro.Clone

                        If Not DifferenzaSolidoMuro Is Nothing Then
                            For j As Integer = 0 To ListaSolidi.Count - 1
                                If ListaSolidi(j) Is Nothing Then Continue For
                                Dim DizionariodiSolidi() As devDept.Eyeshot.Entities.Solid = devDept.Eyeshot.Entities.Solid.Difference(DifferenzaSolidoMuro, ListaSolidi(j), 0)

                                Dim DizionariodiSolidiIntorno() As devDept.Eyeshot.Entities.Solid = devDept.Eyeshot.Entities.Solid.Intersection(DifferenzaSolidoMurocopia, ListaSolidi(j), 0)
                                If Not DizionariodiSolidiIntorno Is Nothing AndAlso Not DizionariodiSolidi Is Nothing Then

                                    DifferenzaSolidoMuro = DizionariodiSolidi(0)


                                    If DizionariodiSolidiIntorno.Length > 0 Then
                                        ' Intersections under 0.1 are ignored. Others are divided
                                        ' by the wall's Divisore and added.
                                        If Dispersioni_CalcolaLocaliConCopertura_lcolaVolume(DizionariodiSolidiIntorno(0)) < 0.1 Then Continue For 'questo significherebbe che una superficie(solidoMuro) è completamente inclusa in una copertura, quindi la ignoro 
                                        If DizionariodiSolidiIntorno.Length > 0 Then vol += Dispersioni_CalcolaLocaliConCopertura_lcolaVolume(DizionariodiSolidiIntorno(0)) / struttura.Divisore
                                    End If

                                End If

                            Next

                            ' Whatever wall volume remains outside all solids is added, also
                            ' divided by Divisore.
                            vol += Dispersioni_CalcolaLocaliConCopertura_lcolaVolume(DifferenzaSolidoMuro) / struttura.Divisore


                        End If
                    End If
                Next

                ' Gross starts from wall volume plus net volume, before the net deductions below
                ' are applied.
                locale.VolumeLordo = CSng(vol + locale.VolumeNetto)

                'NB : OCCHIO che l'area di copertura può essere minore dell'area del pavimento

                If pavofind Then
                    ' Floor slab share: e.g. area 20 × hPav 0.3 = 6, or 3 when pavofind.
                    locale.VolumeLordo += CSng(areaCalcolata * pEdificio.Livelli(piano).hPav / 2)
                Else
                    locale.VolumeLordo += CSng(areaCalcolata * pEdificio.Livelli(piano).hPav)
                End If

                locale.VolumeLordo += volloc

                If locale.deltaHSopra <> 0 Then

                    ' Only the volume projecting above the slab is removed from the net volume;
                    ' the gross volume stays unchanged.
                    locale.VolumeNetto -= VolumeFuoriSpessoreCopertura

                End If

                If locale.deltaHSotto <> 0 Then
                    ' Example: area 20 × deltaHSotto 0.2 removes 4 from the net volume.
                    locale.VolumeNetto -= CSng(areaCalcolata * locale.deltaHSotto)
                End If
            End If 'end else per la condizione di disegno

        End If

        Return True

    End Function

    ''' <summary>
    ''' ToLower makes the codes case-insensitive. Any unknown code maps to PAV_CONT_ARIA_EST, the
    ''' same as "ks".
    ''' </summary>
    Public Shared Function Dispersioni_FromTabellaToTipo(ByVal tabella As String) As Archivi.clProprietaProgetto.E_TIPO_STRUTTURA
        Select Case tabella.ToLower
            Case "ka"
                Return Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.P_CONT_TERR
            Case "kz"
                Return Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.COPERTAPIANA
            Case "ks"
                Return Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PAV_CONT_ARIA_EST
            Case "kf"
                Return Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PAV_CONT_FINESTRA
            Case "kt"
                Return Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PAV_CONT_LOC_NON_RISC_IN_SEMINT
            Case "kp"
                Return Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PARETI_CART_ARIA_ESTERNA
            Case Else
                Return Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PAV_CONT_ARIA_EST
        End Select
    End Function

    ''' <summary>
    ''' Gruppo becomes "13370" when it is empty or when every ';'-separated entry equals it, e.g.
    ''' "13370;13370" becomes "13370". Any other entry, as in "13370;5", leaves Gruppo unchanged.
    ''' </summary>
    Public Sub Dispersioni_SalvaPavimenti_SistemaGruppo(ByVal struttura As Archivi.ElementiGrafici.Struttura)
        Dim gruppo As String = "13370" ' se non esiste alcuna valore digitato allora imposto il completo
        If struttura.Grafica.Gruppo <> "" Then
            Dim spGruppo() As String = struttura.Grafica.Gruppo.Split(";"c)
            For i As Integer = 0 To spGruppo.Length - 1
                If Not spGruppo(i).Equals("13370") Then gruppo = "" : Exit For
            Next
        End If
        If gruppo <> "" Then struttura.Grafica.Gruppo = gruppo
    End Sub

End Class
End Namespace
