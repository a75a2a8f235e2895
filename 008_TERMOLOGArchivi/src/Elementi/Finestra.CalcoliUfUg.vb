' Computes the geometric and thermal quantities of a window element: glazed area, frame area and
' glazing perimeter from polygon outlines, plus table-based values for frame and glass
' transmittance, glass edge loss, air-gap resistance, shutter resistance and solar factor.
' Instance methods take a Boolean that picks the first or second set of fields; they copy the
' chosen structure, compute into the copy, and write back only the result fields.
' Calcola_Geometria scales lengths down by 100 with daCM_aM, sums polygon areas and perimeters
' with Calcola_Area and Calcola_Perimetro, and scales back with daM_aCM. The transom and sill
' helpers append inner polygons and keep sorted, de-duplicated edge coordinates through
' AggiungiPunto, and the arched transom gets its radius from calcolaRaggio. Most methods use On
' Error Resume Next, so a failing step is skipped, and Calcola_Ug clears Rs, so Calcola_Rs has to
' run after it.
Imports System.Data.SqlServerCe
Imports RensaTra.SQLCE
Imports RensaTra
Imports System.Math
Imports System.Drawing
Imports TERMOLOG.Archivi.Utility
Imports System.Data.OleDb

Namespace Elementi
    Partial Public Class Finestra
        Inherits Base
        Implements System.Xml.Serialization.IXmlSerializable
        Implements ICloneable



        ''' <summary>
        ''' Returns the radius of the circle through three points by solving x²+y²+Dx+Ey+F=0 for D,
        ''' E and F with Cramer's rule. Example: (0,1), (1,0), (2,1) give D=-2, E=-2, F=1, so the
        ''' radius is sqrt(1+1-1)=1, centred at (1,1). If the points are collinear the determinant
        ''' is zero and the Double divisions yield infinity or NaN instead of throwing.
        ''' </summary>
        Private Shared Function calcolaRaggio(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal x3 As Single, ByVal y3 As Single) As Single
            Dim a As Double
            Dim b As Double
            Dim c As Double
            Dim d1 As Single
            Dim d2 As Single
            Dim RADQ As Double
            Dim Ris1 As Double
            Dim Ris2 As Double
            Dim Ris3 As Double
            ' Right-hand side of each point's equation, -(x²+y²), one per point.
            a = -(Math.Pow(x1, 2) + Math.Pow(y1, 2))
            b = -(Math.Pow(x2, 2) + Math.Pow(y2, 2))
            c = -(Math.Pow(x3, 2) + Math.Pow(y3, 2))
            ' d1 - d2 is the 3x3 determinant of the rows [x, y, 1], the common denominator of all
            ' three unknowns.
            d1 = (x1 * y2 + y1 * x3 + x2 * y3)
            d2 = (y2 * x3 + x1 * y3 + y1 * x2)
            RADQ = d1 - d2
            ' Numerator for D: the determinant with the x column replaced by the right-hand sides,
            ' expanded as the difference of two triple products.
            Ris1 = a * y2 + c * y1 + b * y3
            Ris2 = c * y2 + a * y3 + b * y1
            Ris1 = Ris1 - Ris2
            ' Numerator for E: the y column replaced by the right-hand sides.
            Ris2 = x1 * b + a * x3 + c * x2
            Ris3 = b * x3 + c * x1 + a * x2
            Ris2 = Ris2 - Ris3
            ' Numerator for F: the constant column replaced by the right-hand sides.
            Ris3 = (x1 * y2 * c + y1 * b * x3 + a * x2 * y3)
            Dim Ris4 As Double
            Ris4 = a * y2 * x3 + x1 * b * y3 + y1 * x2 * c
            Ris3 = Ris3 - Ris4
            Dim Dcoef As Double, E1 As Double, F1 As Double
            Dcoef = Ris1 / RADQ
            E1 = Ris2 / RADQ
            F1 = Ris3 / RADQ
            ' With centre (-D/2, -E/2), r² = (D/2)² + (E/2)² - F.
            Return (Math.Sqrt((Math.Pow(Dcoef / 2, 2) + Math.Pow(E1 / 2, 2)) - F1))
        End Function
        ''' <summary>
        ''' Adds the glazed polygon of the transom above the window to poligoniinterni and grows
        ''' pAltezza by the transom height; y grows downward from oys, so the transom sits between
        ''' oys and oys + AltezzaSopraluce*scala. Nothing is added when SopraLuce is off.
        ''' </summary>
        Private Shared Sub disegnaSopraluce(ByVal geometria As GEOMETRIA, ByVal scala As Single, ByRef pAltezza As Single, ByVal poligoniinterni As List(Of POLIGONOR), ByVal oxs As Single, ByVal oys As Single, ByVal larghezza As Single, ByVal puntix As List(Of Single), ByVal puntiy As List(Of Single))
            Dim xSopra As Single = 0
            Dim ySopra As Single = 0
            If geometria.SopraLuce Then
                Select Case geometria.formaSopraluce
                    ' Rectangle between the side frames, running from the top frame thickness down
                    ' to the transom's base line.
                    Case E_TIPO_SOPRALUCE.E_RETTANGOLARE
                        xSopra = scala * (larghezza - geometria.SpessLatSinistro - geometria.SpessLatDestro)
                        Dim poligonoSopraluce As New POLIGONOR(4)

                        poligonoSopraluce.punti(0) = New PointF(oxs + geometria.SpessLatSinistro * scala, oys + geometria.SpessSup * scala)
                        poligonoSopraluce.punti(1) = New PointF(oxs + geometria.SpessLatSinistro * scala + xSopra, oys + geometria.SpessSup * scala)
                        poligonoSopraluce.punti(2) = New PointF(oxs + geometria.SpessLatSinistro * scala + xSopra, oys + geometria.AltezzaSopraluce * scala)
                        poligonoSopraluce.punti(3) = New PointF(oxs + geometria.SpessLatSinistro * scala, oys + geometria.AltezzaSopraluce * scala)

                        poligoniinterni.Add(poligonoSopraluce)

                    Case E_TIPO_SOPRALUCE.E_TRIANGOLO
                        Dim angolo As Double
                        Dim contrasto As Double

                        ' Ratio of transom height to half-width, the slope of each sloped side.
                        angolo = geometria.AltezzaSopraluce / (larghezza / 2)
                        ' Cosine of the slope angle; dividing SpessSup by it turns the frame
                        ' thickness, taken square to the sloped side, into the vertical drop of
                        ' the inner apex.
                        contrasto = Math.Cos(Math.Atan(angolo))
                        Dim poligonoSopraluce As New POLIGONOR(3)

                        ' Inner apex at the horizontal centre, lowered by that vertical drop.
                        poligonoSopraluce.punti(0) = New PointF(oxs + larghezza * scala / 2, oys + geometria.SpessSup / contrasto * scala)

                        Dim hh As Single = geometria.SpessSup / contrasto * scala
                        Dim h As Single = geometria.AltezzaSopraluce * scala
                        Dim w As Single = larghezza / 2 * scala
                        ' Horizontal inset of the inner base corners, by similar triangles (drop ×
                        ' half-width / height). Example: width 1.2, height 0.4, SpessSup 0.05,
                        ' scale 1 give slope 0.667, cosine 0.832, drop 0.060 and inset 0.090.
                        Dim lov As Single = hh * w / h

                        poligonoSopraluce.punti(1) = New PointF(oxs + larghezza * scala - lov, oys + geometria.AltezzaSopraluce * scala)
                        poligonoSopraluce.punti(2) = New PointF(oxs + lov, oys + geometria.AltezzaSopraluce * scala)
                        poligoniinterni.Add(poligonoSopraluce)
                    Case E_TIPO_SOPRALUCE.E_ARCO

                        ' The arc is drawn as 32 points; this value sizes the polygon and the
                        ' angle step below.
                        geometria.numLati = 32
                        ' The outer arc passes through both bottom corners and the top centre, so
                        ' its centre lies on the vertical centre line at distance ra below the
                        ' apex.
                        Dim ra As Single = calcolaRaggio(0, geometria.AltezzaSopraluce, larghezza / 2, 0, larghezza, geometria.AltezzaSopraluce)
                        Dim ddy As Double
                        ' Distance of the arc centre below the transom's base line.
                        ddy = ra - geometria.AltezzaSopraluce

                        ' Equals asin(ddy / inner radius): the angle at which the inner arc,
                        ' shrunk by SpessSup, meets the base line. Example: width 1.2, height 0.3
                        ' give ra 0.75 and ddy 0.45; with SpessSup 0.05 the inner radius is 0.7
                        ' and angs is about 0.698 rad.
                        Dim angs As Single = (Math.PI / 2 - Math.Acos(ddy / (ra - geometria.SpessSup)))

                        ' Sweep of the inner arc above the base line, from pi+angs to 2pi-angs.
                        Dim angt As Single = Math.PI - (2 * angs)
                        ' Acos yields NaN when ddy exceeds the inner radius; both angles are then
                        ' zeroed, so all points fall on one spot.
                        If Single.IsNaN(angs) Then
                            angs = 0
                            angt = 0
                        End If
                        ' Divides by numLati - 1 so that the first and last of the numLati points
                        ' land on both ends of the sweep.
                        Dim angdelta = angt / (geometria.numLati - 1)

                        Dim poligonoSopraluce As New POLIGONOR(geometria.numLati)

                        ' Starting at pi+angs places the first point at the left end; because y
                        ' grows downward, angles between pi and 2pi lie above the centre.
                        Dim angcorr As Single = Math.PI + angs
                        Dim k As Integer
                        For k = 1 To geometria.numLati
                            ' Centre at (larghezza/2, AltezzaSopraluce + ddy) in scaled units,
                            ' offset by the inner radius along the current angle.
                            poligonoSopraluce.punti(k - 1) = New PointF(oxs + ((larghezza / 2) * scala) + ((ra - geometria.SpessSup) * scala * Math.Cos(angcorr)), oys + (geometria.AltezzaSopraluce * scala) + (ddy * scala) + (ra - geometria.SpessSup) * scala * Math.Sin(angcorr))
                            angcorr += angdelta

                        Next

                        poligoniinterni.Add(poligonoSopraluce)
                        ' Records the x of the right and left points where the inner arc meets the
                        ' base line.
                        AggiungiPunto(puntix, oxs + ((larghezza / 2) * scala) + ((ra - geometria.SpessSup) * scala * Math.Cos(angs)))
                        AggiungiPunto(puntix, oxs + ((larghezza / 2) * scala) + ((ra - geometria.SpessSup) * scala * Math.Cos(Math.PI - angs)))
                        ' The added terms cancel to oys + SpessSup*scala, the y of the top of the
                        ' inner arc.
                        AggiungiPunto(puntiy, oys + (geometria.AltezzaSopraluce * scala) + ((ddy - ra + geometria.SpessSup) * scala))
                End Select
                ' Grows by the transom height whatever its shape, so the next section starts below
                ' it.
                pAltezza += geometria.AltezzaSopraluce
            End If
        End Sub
        ''' <summary>
        ''' Adds the glazed rectangle of the lower panel with its top-left corner at (pLarghezza,
        ''' pAltezza), records its edges in the sorted coordinate lists and grows pAltezza by
        ''' AltezzaSottoluce; does nothing when Sottoluce is off.
        ''' </summary>
        Private Shared Sub disegnaSottoluce(ByVal geometria As GEOMETRIA, ByVal scala As Single, ByRef pAltezza As Single, ByVal pLarghezza As Single, ByVal poligoniinterni As List(Of POLIGONOR), ByVal oxs As Single, ByVal oys As Single, ByVal puntix As List(Of Single), ByVal puntiy As List(Of Single))
            If geometria.Sottoluce Then

                ' Width uses geometria.Larghezza, not pLarghezza, less both side frame
                ' thicknesses.
                Dim xSotto As Single = scala * (geometria.Larghezza - (geometria.SpessLatSinistro) - (geometria.SpessLatDestro))
                ' Glazed height is the panel height less the bottom frame thickness.
                Dim ySotto As Single = scala * (geometria.AltezzaSottoluce - geometria.SpessInf)
                Dim poligonoSottoluce As New POLIGONOR(4)

                poligonoSottoluce.punti(0) = New PointF(oxs + pLarghezza * scala, oys + pAltezza * scala)
                poligonoSottoluce.punti(1) = New PointF(oxs + (pLarghezza * scala) + xSotto, oys + pAltezza * scala)
                poligonoSottoluce.punti(2) = New PointF(oxs + (pLarghezza * scala) + xSotto, oys + ySotto + (pAltezza * scala))
                poligonoSottoluce.punti(3) = New PointF(oxs + pLarghezza * scala, oys + ySotto + (pAltezza * scala))

                poligoniinterni.Add(poligonoSottoluce)
                ' Both x edges and both y edges are recorded; AggiungiPunto keeps them ordered and
                ' drops near-duplicates.
                AggiungiPunto(puntix, oxs + pLarghezza * scala)
                AggiungiPunto(puntix, oxs + (pLarghezza * scala) + xSotto)
                AggiungiPunto(puntiy, oys + pAltezza * scala)
                AggiungiPunto(puntiy, oys + ySotto + (pAltezza * scala))
                ' Grows by the full panel height, frame included, unlike the glazed height above.
                pAltezza += geometria.AltezzaSottoluce
            End If
        End Sub

        ''' <summary>
        ''' Inserts valore into an ascending list while keeping it sorted, unless a value within
        ''' 0.001 is already present. Example: [0, 1, 2] with 1.5 becomes [0, 1, 1.5, 2]; adding
        ''' 1.0005 leaves it unchanged.
        ''' </summary>
        Private Shared Sub AggiungiPunto(ByVal lista As List(Of Single), ByVal valore As Single)
            ' Any error, such as a missing list, is skipped instead of being raised.
            On Error Resume Next
            Dim punto As Integer = -1
            For k As Integer = 0 To lista.Count - 1
                ' The whole list is scanned for a near-duplicate, including entries past the
                ' insertion point.
                If Math.Abs(lista(k) - valore) < 0.001 Then Exit Sub
                ' The first entry greater than the value fixes the insertion point, which keeps
                ' ascending order only if the list was already sorted.
                If lista(k) > valore And punto = -1 Then punto = k
            Next
            ' No greater entry means the value belongs at the end.
            If punto = -1 Then
                lista.Add(valore)
            Else
                lista.Insert(punto, valore)
            End If
        End Sub

        ''' <summary>
        ''' Computes glazed area Ag, frame area Af, glazing perimeter lg, outer perimeter and the
        ''' transom and lower-panel parts for the first or second geometry. Only the result fields
        ''' are written back; input dimensions are left alone.
        ''' </summary>
        Public Sub Calcola_Geometria(ByVal primo As Boolean)
            On Error Resume Next

            Dim geometria As GEOMETRIA

            If primo Then
                geometria = primoGeometria
            Else
                geometria = secondoGeometria
            End If

            ' Works on a scaled-down copy so that the selected field is not altered while
            ' computing.
            geometria = daCM_aM(geometria)

            ' The type is read from the original field, not from the copy.
            Select Case IIf(primo, primoGeometria.Tipo, secondoGeometria.Tipo)

                Case E_TIPO_FINESTRA.E_VALORI_UTENTE
                    ' For user-entered values the areas are kept as they are; only the outer
                    ' perimeter is cleared.
                    geometria.PerimetroEsterno = 0

                Case Else

                    Dim puntiy As List(Of Single) = Nothing
                    Dim puntix As List(Of Single) = Nothing
                    Dim poligonoEsterno As POLIGONOR = Nothing
                    Dim poligoniinterni As New List(Of POLIGONOR)

                    If primo Then
                        ' The polygon outputs are read from poligonoEsterno and poligoniinterni
                        ' after the call, so both must be filled by it.
                        Geometria_GetPoligoni(primoGeometria, False, 0, 0, 1, poligonoEsterno, poligoniinterni, puntix, puntiy)
                    Else
                        Geometria_GetPoligoni(secondoGeometria, False, 0, 0, 1, poligonoEsterno, poligoniinterni, puntix, puntiy)
                    End If

                    ' The transom's glazed polygon is taken to be the first inner polygon,
                    ' matching the order in which disegnaSopraluce adds it.
                    If geometria.SopraLuce Then
                        geometria.Agu = Calcola_Area(poligoniinterni.Item(0))
                        If geometria.Agu < 0 Then
                            geometria.Agu = 0
                        End If
                        geometria.lgu = Calcola_Perimetro(poligoniinterni.Item(0))
                        If geometria.lgu < 0 Then
                            geometria.lgu = 0
                        End If
                    End If
                    ' The lower panel is taken to be the last inner polygon, matching
                    ' disegnaSottoluce.
                    If geometria.Sottoluce Then
                        geometria.Agd = Calcola_Area(poligoniinterni.Item(poligoniinterni.Count - 1))
                        If geometria.Agd < 0 Then
                            geometria.Agd = 0
                        End If
                        geometria.lgd = Calcola_Perimetro(poligoniinterni.Item(poligoniinterni.Count - 1))
                        If geometria.lgd < 0 Then
                            geometria.lgd = 0
                        End If
                    End If

                    Dim totalevetro As Single = 0
                    Dim totaleperim As Single = 0
                    ' Total glass is every inner polygon summed; opaque transom and lower-panel
                    ' parts are removed afterwards. Example: outer outline 1.2 x 1.5 (area 1.8)
                    ' with one 1.0 x 1.3 pane gives Ag 1.3, Af 0.5 and lg 4.6.
                    For k As Integer = 0 To poligoniinterni.Count - 1
                        totalevetro += Calcola_Area(poligoniinterni.Item(k))
                        totaleperim += Calcola_Perimetro(poligoniinterni.Item(k))
                    Next
                    ' An opaque transom counts as neither glass nor glazing edge.
                    If geometria.SopraLuce AndAlso geometria.SopraluceOpaco Then
                        totalevetro -= geometria.Agu
                        totaleperim -= geometria.lgu
                    End If
                    If geometria.Sottoluce AndAlso geometria.SottoluceOpaco Then
                        totalevetro -= geometria.Agd
                        totaleperim -= geometria.lgd
                    End If

                    ' Clamped because the subtractions can push the sum below zero.
                    If totalevetro < 0 Then
                        totalevetro = 0
                    End If
                    geometria.Ag = totalevetro

                    Dim totaletelaio As Single

                    ' Frame area is what is left of the outer outline once glass is removed;
                    ' opaque parts are taken out too, so they are counted as neither frame nor
                    ' glass.
                    totaletelaio = Calcola_Area(poligonoEsterno) - geometria.Ag

                    If geometria.SopraLuce AndAlso geometria.SopraluceOpaco Then
                        totaletelaio -= geometria.Agu
                    End If

                    If geometria.Sottoluce AndAlso geometria.SottoluceOpaco Then
                        totaletelaio -= geometria.Agd
                    End If

                    If totaletelaio < 0 Then
                        totaletelaio = 0
                    End If
                    geometria.Af = totaletelaio


                    If totaleperim < 0 Then
                        totaleperim = 0
                    End If
                    geometria.lg = totaleperim

                    ' Taken from the outer polygon's own length, not from Calcola_Perimetro.
                    geometria.PerimetroEsterno = poligonoEsterno.Lunghezza

            End Select

            ' Scales the results back before they are copied into the field.
            geometria = daM_aCM(geometria)

            ' Afu and Afd are not computed here, so they return whatever the two conversions
            ' carry.
            If primo Then
                primoGeometria.Ag = geometria.Ag
                primoGeometria.Af = geometria.Af
                primoGeometria.lg = geometria.lg
                primoGeometria.PerimetroEsterno = geometria.PerimetroEsterno
                primoGeometria.Agu = geometria.Agu
                primoGeometria.Afu = geometria.Afu
                primoGeometria.lgu = geometria.lgu
                primoGeometria.Agd = geometria.Agd
                primoGeometria.Afd = geometria.Afd
                primoGeometria.lgd = geometria.lgd
            Else
                secondoGeometria.Ag = geometria.Ag
                secondoGeometria.Af = geometria.Af
                secondoGeometria.lg = geometria.lg
                secondoGeometria.PerimetroEsterno = geometria.PerimetroEsterno
                secondoGeometria.Agu = geometria.Agu
                secondoGeometria.Afu = geometria.Afu
                secondoGeometria.lgu = geometria.lgu
                secondoGeometria.Agd = geometria.Agd
                secondoGeometria.Afd = geometria.Afd
                secondoGeometria.lgd = geometria.lgd
            End If
        End Sub


        ''' <summary>
        ''' Shoelace formula: sums the signed areas of the triangles formed by the origin and each
        ''' edge, then takes the absolute value so clockwise and counter-clockwise outlines give the
        ''' same result. Example: (0,0), (1,0), (1,1), (0,1) sum to -1, returned as 1.
        ''' </summary>
        Public Shared Function Calcola_Area(ByVal Poligono As POLIGONOR) As Double
            On Error Resume Next

            ' Se non ci sono punti
            ' Impossibile calcolare l'area;
            If Poligono.punti Is Nothing Then Return 0

            Dim A As PointF, B As PointF

            Dim area_poligono, area_triangolo As Double

            ' Covers every edge except the closing one, which is added after the loop.
            For i As Integer = 0 To Poligono.punti.Length - 2
                A = Poligono.punti(i)
                B = Poligono.punti(i + 1)

                'area del triangolo coi vertici O A B
                area_triangolo = (B.X * A.Y - A.X * B.Y) / 2
                area_poligono += area_triangolo
            Next

            ' Poi riga fra l'ultimo e il primo
            A = Poligono.punti(Poligono.punti.Length - 1)
            B = Poligono.punti(0)

            area_triangolo = (B.X * A.Y - A.X * B.Y) / 2
            area_poligono += area_triangolo

            ' If the outline crosses itself, opposite-signed parts cancel, so the result is no
            ' longer the enclosed area.
            Return Math.Abs(area_poligono)

        End Function
        ''' <summary>
        ''' Sums the Euclidean length of every edge, including the closing edge from the last point
        ''' back to the first. Example: a 3 x 4 rectangle gives 14.
        ''' </summary>
        Public Shared Function Calcola_Perimetro(ByVal Poligono As POLIGONOR) As Double
            On Error Resume Next

            ' Mi dice quanto è lungo il perimetro di uno (o piu) polignoni chiusi messi assieme
            Dim A As PointF, B As PointF

            Dim perimetrolatozx As Double, perimetro As Double

            ' There is no check for missing points here; with On Error Resume Next, a failure
            ' leaves the sum at what has been accumulated so far.
            For i As Integer = 0 To Poligono.punti.Length - 2
                A = Poligono.punti(i)
                B = Poligono.punti(i + 1)

                ' lunghezza del lato
                perimetrolatozx = Math.Sqrt(Math.Pow((A.X - B.X), 2) + Math.Pow((A.Y - B.Y), 2))

                ' lo sommo al perimetro dei lati(liena) fino ad ora
                perimetro += perimetrolatozx
            Next

            ' E infine, ultimo lato
            A = Poligono.punti(Poligono.punti.Length - 1)
            ' The closing edge is needed for a closed outline; without it a rectangle would lose
            ' one side.
            B = Poligono.punti(0)
            perimetrolatozx = Math.Sqrt(Math.Pow((A.X - B.X), 2) + Math.Pow((A.Y - B.Y), 2))
            perimetro += perimetrolatozx

            Return perimetro

        End Function

#Region "Trasmissione Solare"

        ''' <summary>
        ''' Calcola g per il vetro.
        ''' </summary>
        ''' <param name="primo"></param>
        ''' <remarks></remarks>
        Public Sub Calcola_g_gl_n(ByVal primo As Boolean)
            ' The value comes from g_gn_l_rispetto_TipoVetro, looked up by the chosen glass type
            ' index.
            On Error Resume Next
            If primo Then
                primoCoeffTrasmSolare.g_gl_n = g_gn_l_rispetto_TipoVetro(primoCoeffTrasmSolare.indexTipoVetro)
            Else
                secondoCoeffTrasmSolare.g_gl_n = g_gn_l_rispetto_TipoVetro(secondoCoeffTrasmSolare.indexTipoVetro)
            End If
        End Sub
        ''' <summary>
        ''' When fisso is True, sets the glass factor on the first glass, and on the second too when
        ''' Doppio is set; otherwise lowers the current value by ggln percent. Example: 0.6 with
        ''' ggln 10 becomes 0.54.
        ''' </summary>
        Public Sub Calcola_g_gl_n_CONFRONTA(ByVal fisso As Boolean, ByVal ggln As Double)
            On Error Resume Next
            If fisso Then
                primoCoeffTrasmSolare.g_gl_n = ggln
                If Doppio Then
                    secondoCoeffTrasmSolare.g_gl_n = ggln
                End If
            Else
                ' Reduces relative to the stored value, so repeated calls compound: two 10 percent
                ' cuts take 0.6 to 0.486.
                primoCoeffTrasmSolare.g_gl_n -= (primoCoeffTrasmSolare.g_gl_n * ggln) / 100
                If Doppio Then
                    secondoCoeffTrasmSolare.g_gl_n -= (secondoCoeffTrasmSolare.g_gl_n * ggln) / 100
                End If
            End If
        End Sub
#End Region


        ''' <summary>
        ''' Sets psiG for the first or second glass from a table by frame material index, spacer
        ''' type and indexProprieta, unless the user supplies frame and glass values. Example:
        ''' material 1, metal spacer, indexProprieta 1 gives 0.11.
        ''' </summary>
        Public Sub Calcola_Psi_g(ByVal primo As Boolean)

            On Error Resume Next

            If IndicatiDallUtenteVetroTelaio = False Then

                Dim vetro As VETRO
                If primo Then
                    vetro = primoVetro
                Else
                    vetro = secondoVetro
                End If

                ' indexProprieta 2 gives zero whatever the material or spacer.
                If vetro.indexProprieta = 2 Then
                    vetro.psiG = 0
                Else

                    ' Any combination not listed leaves psiG at the value it already had.
                    Select Case vetro.indexMaterialeTelaio
                        Case 0 ' PVC
                            Select Case vetro.indexDistanziatore
                                Case E_DISTANZIATORE.METALLO
                                    Select Case vetro.indexProprieta
                                        Case 0
                                            vetro.psiG = 0.06
                                        Case 1
                                            vetro.psiG = 0.08
                                    End Select
                                Case E_DISTANZIATORE.PLASTICA
                                    Select Case vetro.indexProprieta
                                        Case 0
                                            vetro.psiG = 0.05
                                        Case 1
                                            vetro.psiG = 0.06
                                    End Select
                            End Select
                        Case 1 ' ALLUMINIO
                            Select Case vetro.indexDistanziatore
                                Case E_DISTANZIATORE.METALLO
                                    Select Case vetro.indexProprieta
                                        Case 0
                                            vetro.psiG = 0.08
                                        Case 1
                                            vetro.psiG = 0.11
                                    End Select
                                Case E_DISTANZIATORE.PLASTICA
                                    Select Case vetro.indexProprieta
                                        Case 0
                                            vetro.psiG = 0.06
                                        Case 1
                                            vetro.psiG = 0.08
                                    End Select
                            End Select
                        Case 2 ' LEGNO
                            Select Case vetro.indexDistanziatore
                                Case E_DISTANZIATORE.METALLO
                                    Select Case vetro.indexProprieta
                                        Case 0
                                            vetro.psiG = 0.02
                                        Case 1
                                            vetro.psiG = 0.05
                                    End Select
                                Case E_DISTANZIATORE.PLASTICA
                                    Select Case vetro.indexProprieta
                                        Case 0
                                            vetro.psiG = 0.01
                                        Case 1
                                            vetro.psiG = 0.04
                                    End Select
                            End Select
                    End Select
                End If

                ' Only psiG is copied back to the field.
                If primo Then
                    primoVetro.psiG = vetro.psiG
                Else
                    secondoVetro.psiG = vetro.psiG
                End If

            End If

        End Sub

        ''' <summary>
        ''' Sets Uf for the first or second frame, unless the user supplies frame and glass values.
        ''' With UNI_10077 set, wood and wood-metal frames use the thickness formulas and metal type
        ''' 0 chains CalcoloC_UF into CalcoloD_UF; otherwise fixed values are chosen by type and
        ''' exact thickness.
        ''' </summary>
        Public Sub Calcola_Uf(ByVal primo As Boolean)
            'Uf
            On Error Resume Next

            If IndicatiDallUtenteVetroTelaio = False Then

                Dim telaio As TELAIO
                If primo Then
                    telaio = primoTelaio
                Else
                    telaio = secondoTelaio
                End If

                If telaio.UNI_10077 Then

                    Select Case telaio.indexMateriale
                        Case E_TIPO_MATERIALE_TELAIO.POLIURETANO
                            telaio.Uf = 2.8
                        Case E_TIPO_MATERIALE_TELAIO.PVC_PROFILO_VUOTO
                            ' indexTipo -1 means no type: PVC gets 0, while the other materials
                            ' keep their previous Uf.
                            If telaio.indexTipo <> -1 Then
                                Select Case telaio.indexTipo
                                    Case 0
                                        telaio.Uf = 2.2
                                    Case 1
                                        telaio.Uf = 2.0
                                End Select
                            Else
                                telaio.Uf = 0
                            End If
                        Case E_TIPO_MATERIALE_TELAIO.LEGNO
                            If telaio.indexTipo <> -1 Then
                                Select Case telaio.indexTipo
                                    Case 0
                                        ' Example: a thickness of 70 gives 2.099 for type 0 and
                                        ' 1.767 for type 1 through CalcoloA_UF.
                                        telaio.Uf = CalcoloB_UF(telaio.Spessore)
                                    Case 1
                                        telaio.Uf = CalcoloA_UF(telaio.Spessore)
                                End Select
                            End If
                        Case E_TIPO_MATERIALE_TELAIO.METALLO_LEGNO
                            If telaio.indexTipo <> -1 Then
                                Select Case telaio.indexTipo
                                    Case 0
                                        telaio.Uf = CalcoloB_UF(telaio.Spessore)
                                    Case 1
                                        telaio.Uf = CalcoloA_UF(telaio.Spessore)
                                End Select
                            End If
                        Case E_TIPO_MATERIALE_TELAIO.METALLO

                            If telaio.indexTipo <> -1 Then
                                Select Case telaio.indexTipo
                                    Case 0
                                        ' Example: a thickness of 10 gives 0.269 from CalcoloC_UF,
                                        ' then 1/0.269 - 0.14, rounded to 3.577.
                                        telaio.Uf = CStr(CalcoloD_UF(CalcoloC_UF(telaio.Spessore)))
                                    Case 1
                                        telaio.Uf = 5.9
                                End Select
                            End If

                    End Select
                Else
                    ' Without UNI_10077, PVC adds types 2 and 3, and wood and wood-metal use exact
                    ' thicknesses only.
                    Select Case telaio.indexMateriale
                        Case E_TIPO_MATERIALE_TELAIO.POLIURETANO
                            telaio.Uf = 2.8
                        Case E_TIPO_MATERIALE_TELAIO.PVC_PROFILO_VUOTO
                            If telaio.indexTipo <> -1 Then
                                Select Case telaio.indexTipo
                                    Case 0
                                        telaio.Uf = 2.2
                                    Case 1
                                        telaio.Uf = 2.0
                                    Case 2
                                        telaio.Uf = 1.2
                                    Case 3
                                        telaio.Uf = 1.0
                                End Select
                            Else
                                telaio.Uf = 0
                            End If
                        Case E_TIPO_MATERIALE_TELAIO.LEGNO
                            If telaio.indexTipo <> -1 Then
                                Select Case telaio.indexTipo
                                    Case 0
                                        ' Only the listed thicknesses match; any other value, for
                                        ' example 80, leaves Uf unchanged.
                                        Select Case telaio.Spessore
                                            Case 50
                                                telaio.Uf = 2.2
                                            Case 60
                                                telaio.Uf = 2.0
                                            Case 70
                                                telaio.Uf = 1.9
                                            Case 90
                                                telaio.Uf = 1.6
                                        End Select
                                    Case 1
                                        Select Case telaio.Spessore
                                            Case 50
                                                telaio.Uf = 2.0
                                            Case 60
                                                telaio.Uf = 1.8
                                            Case 70
                                                telaio.Uf = 1.6
                                            Case 90
                                                telaio.Uf = 1.3
                                        End Select
                                End Select
                            End If
                        Case E_TIPO_MATERIALE_TELAIO.METALLO_LEGNO
                            If telaio.indexTipo <> -1 Then
                                Select Case telaio.indexTipo
                                    Case 0
                                        Select Case telaio.Spessore
                                            Case 14
                                                telaio.Uf = 2.8
                                            Case 22
                                                telaio.Uf = 2.5
                                            Case 30
                                                telaio.Uf = 2.2
                                            Case 36
                                                telaio.Uf = 1.6
                                            Case 52
                                                telaio.Uf = 1.1
                                        End Select
                                    Case 1
                                        telaio.Uf = 7
                                End Select
                            End If
                    End Select
                End If

                ' Only Uf is copied back to the field.
                If primo Then
                    primoTelaio.Uf = telaio.Uf
                Else
                    secondoTelaio.Uf = telaio.Uf
                End If

            End If

        End Sub
        ''' <summary>
        ''' Returns 1/Uf - 0.14 rounded to three decimals; with the default 5.9 this gives 0.029.
        ''' Zero input divides to infinity without an error.
        ''' </summary>
        Public Shared Function CalcoloD_UF(Optional ByVal Uf As Double = 5.9) As Double
            Return Round(1 / Uf - 0.14, 3)
        End Function
        ''' <summary>
        ''' Reciprocal of a cubic in the thickness, rounded to three decimals. Example: 10 gives
        ''' 1/3.721 = 0.269.
        ''' </summary>
        Public Shared Function CalcoloC_UF(ByVal x As Double) As Double
            ' From Metallo.frm, do a partire dello spessore, trova Uf
            ' ricavato da un fogliodi lavoro Excel
            Return Round(1 / (-0.00001 * x ^ 3 + 0.001 * x ^ 2 - 0.058 * x + 4.211), 3)
        End Function
        ''' <summary>
        ''' Cubic in the thickness, rounded to three decimals. Example: 70 gives 2.099.
        ''' </summary>
        Public Shared Function CalcoloB_UF(ByVal x As Double) As Double
            ' From Metallo.frm, do a partire dello spessore, trova Uf
            ' ricavata da un foglio di lavoro Excel
            Return Round(-0.0000002 * (x ^ 3) + 0.0001 * (x ^ 2) - 0.023 * x + 3.288, 3)
        End Function
        ''' <summary>
        ''' Cubic in the thickness, rounded to three decimals. Example: 70 gives 1.767.
        ''' </summary>
        Public Shared Function CalcoloA_UF(ByVal x As Double) As Double
            ' From Legno.frm, do a partire dello spessore, trova Uf
            ' ricavato da un fogliodi lavoro Excel
            Return Round(-0.00000009 * (x ^ 3) + 0.00006 * (x ^ 2) - 0.018 * x + 2.764, 3)
        End Function

        ''' <summary>
        ''' Reads Ug for the first or second glass from the k column of the Struttura table,
        ''' matching Descrizione to the glass's opaque name, unless the user supplies frame and
        ''' glass values.
        ''' </summary>
        Public Sub Calcola_Ug(ByVal primo As Boolean)
            'Ug (Trasmittanza vetro, W/mqK)
            On Error Resume Next

            If IndicatiDallUtenteVetroTelaio = False Then

                Dim cn As SqlCeConnection = clHelperDBSqlCE.getConnection(NomeDB)

                Dim nomeOpaco As String = ""
                Dim SQL As String

                If primo Then
                    nomeOpaco = primoVetro.NomeOpaca_Vetro
                    ' Cleared first, so a failed query or conversion, skipped by On Error Resume
                    ' Next, leaves 0 instead of a stale value.
                    primoVetro.Ug = 0
                Else
                    nomeOpaco = secondoVetro.NomeOpaca_Vetro
                    secondoVetro.Ug = 0
                End If

                ' The name goes in as a parameter, so quotes in it are not read as SQL.
                SQL = "SELECT k FROM Struttura WHERE Descrizione = @Descrizione"

                Using cmd As SqlCeCommand = cn.CreateCommand()
                    cmd.CommandText = SQL
                    cmd.Parameters.AddWithValue("@Descrizione", If(nomeOpaco, ""))
                    If primo Then
                        ' ExecuteScalar returns the first column of the first row, or nothing when
                        ' no row matches.
                        primoVetro.Ug = cmd.ExecuteScalar
                    Else
                        secondoVetro.Ug = cmd.ExecuteScalar
                    End If
                End Using

                ' Runs even after a failed query, since errors are skipped.
                cn.Close()

                ' Clears the air-gap resistance, so Calcola_Rs has to be called after this method.
                Rs = 0

            End If

        End Sub

        ''' <summary>
        ''' Sets Rs from a table by gap thickness index 0 to 4: one fixed value for untreated panes,
        ''' otherwise one chosen by the emissivity index. Example: gap index 2 and emissivity index
        ''' 1 give 0.316; indices outside the table leave Rs unchanged.
        ''' </summary>
        Public Sub Calcola_Rs()

            On Error Resume Next

            Select Case cmbSpessoreIntercapedine
                Case 0
                    If RadioNonTrattate Then
                        Rs = 0.127
                    Else
                        ' Lower emissivity gives higher resistance in every row; the inline
                        ' comments give the emissivity of each index.
                        Select Case cmbEmissivitaRs
                            Case 0 ' 0.02
                                Rs = 0.211
                            Case 1 ' 0.05
                                Rs = 0.191
                            Case 2 ' 0.1
                                Rs = 0.163
                            Case 3 ' 0.15
                                Rs = 0.132
                        End Select
                    End If
                Case 1
                    If RadioNonTrattate Then
                        Rs = 0.154
                    Else
                        Select Case cmbEmissivitaRs
                            Case 0 ' 0.02
                                Rs = 0.299
                            Case 1 ' 0.05
                                Rs = 0.259
                            Case 2 ' 0.1
                                Rs = 0.211
                            Case 3 ' 0.15
                                Rs = 0.162
                        End Select
                    End If
                Case 2
                    If RadioNonTrattate Then
                        Rs = 0.173
                    Else
                        Select Case cmbEmissivitaRs
                            Case 0 ' 0.02
                                Rs = 0.377
                            Case 1 ' 0.05
                                Rs = 0.316
                            Case 2 ' 0.1
                                Rs = 0.247
                            Case 3 ' 0.15
                                Rs = 0.182
                        End Select
                    End If
                Case 3
                    If RadioNonTrattate Then
                        Rs = 0.186
                    Else
                        Select Case cmbEmissivitaRs
                            Case 0 ' 0.02
                                Rs = 0.447
                            Case 1 ' 0.05
                                Rs = 0.364
                            Case 2 ' 0.1
                                Rs = 0.276
                            Case 3 ' 0.15
                                Rs = 0.197
                        End Select
                    End If
                Case 4
                    If RadioNonTrattate Then
                        Rs = 0.179
                    Else
                        Select Case cmbEmissivitaRs
                            Case 0 ' 0.02
                                Rs = 0.406
                            Case 1 ' 0.05
                                Rs = 0.336
                            Case 2 ' 0.1
                                Rs = 0.26
                            Case 3 ' 0.15
                                Rs = 0.189
                        End Select
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Sets DR to zero without shutters, otherwise from the shared table for the current
        ''' shutter type and permeability.
        ''' </summary>
        Public Sub Calcola_DR()

            On Error Resume Next

            If SenzaTapparelle Then
                DR = 0
            Else
                DR = Calcola_DR(TipoTapparella, Permeabilita)
            End If

        End Sub
        ''' <summary>
        ''' Looks up the resistance added by a shutter, by material and permeability index 0 to 2.
        ''' Example: Legno with index 1 gives 0.22; an unknown type or index gives 0.
        ''' </summary>
        Public Shared Function Calcola_DR(ByVal TipoTapparella As E_TIPO_CHIUSURA, ByVal Permeabilita As Integer) As Double
            On Error Resume Next

            Dim DR As Double = 0

            ' In each listed material, a higher permeability index gives a lower value.
            Select Case TipoTapparella
                Case E_TIPO_CHIUSURA.Alluminio
                    Select Case Permeabilita
                        Case 0 ' 0.20
                            DR = 0.15
                        Case 1 ' 0.25
                            DR = 0.12
                        Case 2 ' 0.35
                            DR = 0.09
                    End Select
                Case E_TIPO_CHIUSURA.PlasticaSenzaSchiuma
                    Select Case Permeabilita
                        Case 0 ' 0.20
                            DR = 0.22
                        Case 1 ' 0.25
                            DR = 0.16
                        Case 2 ' 0.35
                            DR = 0.12
                    End Select
                Case E_TIPO_CHIUSURA.PlasticaConSchiuma
                    Select Case Permeabilita
                        Case 0 ' 0.20
                            DR = 0.26
                        Case 1 ' 0.25
                            DR = 0.19
                        Case 2 ' 0.35
                            DR = 0.13
                    End Select
                Case E_TIPO_CHIUSURA.Legno
                    Select Case Permeabilita
                        Case 0 ' 0.20
                            DR = 0.3
                        Case 1 ' 0.25
                            DR = 0.22
                        Case 2 ' 0.35
                            DR = 0.14
                    End Select
                Case Else
                    DR = 0
            End Select

            Return DR

        End Function

        ''' <summary>
        ''' Returns a new GEOMETRIA with every length field divided by 100; counts, flags, areas,
        ''' lambdas, profondita_telaio and the area results are copied unchanged. Example: Larghezza
        ''' 120 becomes 1.2 while NDivVert 2 stays 2. The argument is passed by reference but never
        ''' written.
        ''' </summary>
        Public Shared Function daCM_aM(ByRef SERRAMENTO As GEOMETRIA) As GEOMETRIA

            On Error Resume Next

            Dim geom As New GEOMETRIA

            geom.Altezza = SERRAMENTO.Altezza / 100
            geom.Larghezza = SERRAMENTO.Larghezza / 100
            geom.SpessDivOrizz = SERRAMENTO.SpessDivOrizz / 100
            geom.SpessDivVert = SERRAMENTO.SpessDivVert / 100
            geom.SpessInf = SERRAMENTO.SpessInf / 100
            geom.SpessLatDestro = SERRAMENTO.SpessLatDestro / 100
            geom.SpessLatSinistro = SERRAMENTO.SpessLatSinistro / 100
            geom.SpessSup = SERRAMENTO.SpessSup / 100

            geom.NDivOrizz = SERRAMENTO.NDivOrizz
            geom.NDivVert = SERRAMENTO.NDivVert

            ' Areas and lengths of the result are copied without scaling, so only the input
            ' dimensions change units.
            geom.Af = SERRAMENTO.Af
            geom.Ag = SERRAMENTO.Ag
            geom.lg = SERRAMENTO.lg


            geom.Altezza2 = SERRAMENTO.Altezza2 / 100

            geom.Tipo = SERRAMENTO.Tipo
            geom.SopraLuce = SERRAMENTO.SopraLuce

            geom.Larghezza2 = SERRAMENTO.Larghezza2 / 100
            geom.numLati = SERRAMENTO.numLati
            geom.AltezzaSopraluce = SERRAMENTO.AltezzaSopraluce / 100
            geom.AltezzaSottoluce = SERRAMENTO.AltezzaSottoluce / 100
            geom.Sottoluce = SERRAMENTO.Sottoluce
            geom.formaSopraluce = SERRAMENTO.formaSopraluce

            geom.SopraluceOpaco = SERRAMENTO.SopraluceOpaco
            geom.SottoluceOpaco = SERRAMENTO.SottoluceOpaco

            geom.SpessoreSopraluce = SERRAMENTO.SpessoreSopraluce / 100
            geom.SpessoreSottoluce = SERRAMENTO.SpessoreSottoluce / 100

            geom.LambdaSopraluce = SERRAMENTO.LambdaSopraluce
            geom.LambdaSottoluce = SERRAMENTO.LambdaSottoluce


            geom.Afu = SERRAMENTO.Afu
            geom.Afd = SERRAMENTO.Afd

            geom.Agu = SERRAMENTO.Agu
            geom.Agd = SERRAMENTO.Agd

            geom.lgu = SERRAMENTO.lgu
            geom.lgd = SERRAMENTO.lgd

            geom.profondita_telaio = SERRAMENTO.profondita_telaio

            ' Unlike the other results, the outer perimeter is a length and is scaled.
            geom.PerimetroEsterno = SERRAMENTO.PerimetroEsterno / 100

            geom.complessa = SERRAMENTO.complessa

            ' New lists are built, so the copy does not share the pane height and width lists with
            ' the source.
            geom.complessa_hRiquadri = New List(Of Double)
            For k As Integer = 0 To SERRAMENTO.complessa_hRiquadri.Count - 1
                geom.complessa_hRiquadri.Add(SERRAMENTO.complessa_hRiquadri.Item(k) / 100)
            Next
            geom.complessa_lRiquadri = New List(Of Double)
            For k As Integer = 0 To SERRAMENTO.complessa_lRiquadri.Count - 1
                geom.complessa_lRiquadri.Add(SERRAMENTO.complessa_lRiquadri.Item(k) / 100)
            Next

            Return geom

        End Function


    End Class

End Namespace
