' Computes, for one site latitude and twelve representative days (one per month), the solar
' declination, the sunset hour angle and the hour-angle span in which a tilted surface faces the
' sun. From these it derives the beam ratio to the horizontal, the total ratio, and daily and
' monthly irradiation, with or without obstacles. Results are held in public twelve-slot arrays
' indexed 0 (January) to 11, so a call for one month writes only that slot.
' Calcola_IRRADIANZA_PerBetaGamma drives the work: it refreshes δ through
' Calcola_IRRADIANZA_DatiMensili, solves for the sunlit span and, with obstacles, trims that span
' using the points PercorsoSoleConOstacoli returns. Alfa and Beta give the sun's position by clock
' hour for the drawn paths and the obstacle test, and ReadXml and WriteXml persist the arrays in a
' fixed element order.
Imports System.Math
Imports WW.Math
Imports WW.Math.Geometry
Imports System.Xml.Serialization


Namespace Solare
    ''' <summary>
    ''' Holds the latitude passed to the constructor and the per-month results; nothing is computed
    ''' until a Calcola_ method runs for a month, and slots not yet filled stay zero.
    ''' </summary>
    Public Class clSole
        Implements IXmlSerializable

        ''' <summary>
        ''' Day of the year used for each month, filled from Ennesimo_GiornoDellAnno by
        ''' Calcola_IRRADIANZA_DatiMensili; index 5 (June) gets 162.
        ''' </summary>
        Public n_GiornoDellAnno(11) As Integer

        'calcolo Delta, Omega, T,U,V, Th, Uh, Vh in due funzioni distinte:
        Public Delta(11) As Double
        ''' <summary>
        ''' Omega_s is the sunset hour angle in degrees, acos(−tan φ·tan δ), so the sun is up for
        ''' hour angles from −Omega_s to +Omega_s; Delta, above, is the declination in degrees for
        ''' the same month.
        ''' </summary>
        Public Omega_s(11) As Double
        'primo caso (senza ostruzioni):
        Public T(11) As Double
        ''' <summary>
        ''' T, U and V are the coefficients for which the cosine of the incidence angle on the
        ''' tilted surface equals T + U·cos ω + V·sin ω, with ω the hour angle; the surface is
        ''' sunlit where that sum is positive.
        ''' </summary>
        Public U(11) As Double
        Public V(11) As Double
        ''' <summary>
        ''' Th, Uh and Vh are the same coefficients for a horizontal surface, so Th + Uh·cos ω is
        ''' the sine of the sun's altitude; Vh is always set to 0.
        ''' </summary>
        Public Th(11) As Double
        Public Uh(11) As Double
        Public Vh(11) As Double
        ''' <summary>
        ''' Start and end hour angle, in degrees, of the span in which the surface is sunlit,
        ''' clipped to daylight −Omega_s…Omega_s; both are 0 when the surface never sees the sun.
        ''' </summary>
        Public Omega_primo(11) As Double
        Public Omega_secondo(11) As Double

        ' separato i seguenti dati osservando che la caratteristica delle ostruzioni, ipotizzando che la casa sia rettangolare
        'e non ci siano logge/terrazze, e' sempre e solo tipo sottocaso del caso Omega primo >Omega secondo che consta di
        'tre sottocasi (quello che riguarda noi per Rb_con_ostruizioni - sottocaso F23 - deve essere separato in due.

        Public calcoloDiverso_sottocasoF23_Rb(11) As Boolean
        ''' <summary>
        ''' When calcoloDiverso_sottocasoF23_Rb is True for a month, the sunlit time is two spans,
        ''' Omega_primo_1…Omega_secondo_1 and Omega_primo_2…Omega_secondo_2. These arrays are
        ''' written only in that case, so they should be read only under the flag.
        ''' </summary>
        Public Omega_primo_1(11) As Double
        Public Omega_secondo_1(11) As Double
        Public Omega_primo_2(11) As Double
        Public Omega_secondo_2(11) As Double

        ''' <summary>
        ''' Ratio of daily beam irradiation on the surface to that on the horizontal, kept
        ''' separately for the runs with and without obstacles.
        ''' </summary>
        Public Rb_ConOstruzioni(11) As Double
        Public Rb_SenzaOstruzioni(11) As Double
        ''' <summary>
        ''' Total ratio (1 − Kappa)·Rb + Kappa·sky view + reflectance·ground view, where Kappa is
        ''' the diffuse fraction of the horizontal daily total.
        ''' </summary>
        Public R_ConOstruzioni(11) As Double
        Public R_SenzaOstruzioni(11) As Double
        ''' <summary>
        ''' Daily irradiation on the surface: R times the horizontal daily total, in the units of
        ''' the H_diffusa_MJ and H_diretta_MJ arguments.
        ''' </summary>
        Public H_GG_ConOstruzioni(11) As Double
        Public H_GG_SenzaOstruzioni(11) As Double
        ''' <summary>
        ''' Monthly irradiation: the daily value times the days in the month, stored as Single.
        ''' </summary>
        Public H_MM_ConOstruzioni(11) As Single
        Public H_MM_SenzaOstruzioni(11) As Single
        ''' <summary>
        ''' Sums the twelve monthly values; months never computed add 0.
        ''' </summary>
        Public ReadOnly Property H_MM_SenzaOstruzioni_TOTALE() As Single
            Get
                Dim somma As Single = 0
                For i = 0 To 11
                    somma += H_MM_SenzaOstruzioni(i)
                Next
                Return somma
            End Get
        End Property
        Public ReadOnly Property H_MM_ConOstruzioni_TOTALE() As Single
            Get
                Dim somma As Single = 0
                For i = 0 To 11
                    somma += H_MM_ConOstruzioni(i)
                Next
                Return somma
            End Get
        End Property

        ''' <summary>
        ''' Site latitude in degrees, set by the constructor or by ReadXml from the Fi element;
        ''' every declination, altitude and sunlit-span formula here reads it.
        ''' </summary>
        Private p_Latitudine_Comune_Sessagesimale As Double
        ''' <summary>
        ''' Only stored and round-tripped through the Long element; no calculation here reads it.
        ''' </summary>
        Public Property Longitudine As Double
        ''' <summary>
        ''' Day length in hours from a sunset hour angle in degrees, at 15° per hour and doubled for
        ''' morning and afternoon; Omega_s 115.23 gives 2·115.23/15 ≈ 15.36 h.
        ''' </summary>
        Public ReadOnly Property calcolo_D(ByVal Omegas_mensile As Double) As Double
            Get
                Return 2 * Omegas_mensile / 15
            End Get
        End Property
        ''' <summary>
        ''' Sun azimuth in radians for a day of the year and a clock hour, using the altitude from
        ''' Beta. Acos yields 0…π and the sign then follows the hour angle, so results run from −π
        ''' to π. At φ 45°, day 162 and ora 11.5 the ratio is (sin 68.09°·sin 45° − sin 23.09°)/(cos
        ''' 68.09°·cos 45°) ≈ 0.264/0.264 = 1, giving azimuth 0.
        ''' </summary>
        Public Function Alfa(ByVal giorno As Integer, ByVal ora As Single) As Single
            ' azimut del sole rispetto al Sud:
            '  cos ALFA = (sin BETA * sin PHIcomune - sin DELTA) / (cos BETA * cos PHIcomune)
            'il segno dell'angolo è dato dall'angolo orario: negativo al mattino
            On Error Resume Next
            Dim angoloAlfa As Single, GAMMA As Single
            ' Degree-to-radian factor; only GAMMA and the latitude need it, because BETA comes
            ' from Beta already in radians.
            Dim UNITARIO As Single = PI / 180
            ' Hour angle in degrees from calcolaOmega: positive before ora 11.5, zero at 11.5 and
            ' negative after, which later sets the sign of the azimuth.
            Dim omegaOra As Single = calcolaOmega(ora)
            ' Declination in degrees as 23.45·sin(360/365·(day + 284)); day 162 gives
            ' 23.45·sin(439.89°) ≈ 23.09°. Beta repeats the same formula.
            GAMMA = 23.45 * Sin(UNITARIO * (360 / 365 * (giorno + 284)))
            Dim BETA As Single = Me.Beta(giorno, ora)

            ' When the product is exactly zero the division is skipped and angoloAlfa keeps its
            ' initial 0.
            If Cos(BETA) * Cos(p_Latitudine_Comune_Sessagesimale * UNITARIO) <> 0 Then
                Dim calcolo As Double = (Sin(BETA) * Sin(p_Latitudine_Comune_Sessagesimale * UNITARIO) - (Sin(GAMMA * UNITARIO))) / (Cos(BETA) * Cos(p_Latitudine_Comune_Sessagesimale * UNITARIO))
                ' Rounding can push the ratio just outside −1…1; clamping keeps Acos from returning
                ' NaN.
                If calcolo > 1 Then calcolo = 1
                If calcolo < -1 Then calcolo = -1
                angoloAlfa = Acos(calcolo)
            End If
            ' diventa NEGATIVO l'angolo alfa in ora NEGATIVA
            If omegaOra < 0 Then angoloAlfa = -angoloAlfa
            Return angoloAlfa
        End Function
        ''' <summary>
        ''' Sun altitude in radians from sin β = cos φ·cos δ·cos ω + sin φ·sin δ, with δ from the
        ''' same formula as in Alfa and ω from calcolaOmega. At φ 45°, day 162 and ora 11.5 (ω = 0)
        ''' this is asin(cos(45° − 23.09°)) ≈ 68.09°. Negative results mean the sun is below the
        ''' horizon, and the path builders drop those points.
        ''' </summary>
        Public Function Beta(ByVal giorno As Integer, ByVal ora As Single) As Single
            '  sin BETA  =  sin DELTA *SIN PHIcomune +COS DELTA *COS PHIcomune*COS OMEGAs
            On Error Resume Next
            Dim GAMMA As Single
            Dim UNITARIO As Single = PI / 180
            Dim omegaOra As Single = calcolaOmega(ora)
            GAMMA = 23.45 * Sin(UNITARIO * (360 / 365 * (giorno + 284)))
            Return Asin(Cos(p_Latitudine_Comune_Sessagesimale * UNITARIO) * Cos(GAMMA * UNITARIO) * Cos(omegaOra * UNITARIO) _
                       + Sin(p_Latitudine_Comune_Sessagesimale * UNITARIO) * Sin(GAMMA * UNITARIO))
        End Function


        ''' <summary>
        ''' Converts a clock hour to an hour angle in degrees. Except at ora 1 it returns the mean
        ''' of 15·(11 − ora) and 15·(12 − ora), which is 15·(11.5 − ora): ora 10 gives (15 + 30)/2 =
        ''' 22.5, ora 11.5 gives 0 and ora 14 gives −37.5. At exactly ora 1 it returns 15·11 = 165
        ''' rather than the 157.5 of the general branch.
        ''' </summary>
        Private Function calcolaOmega(ByVal ora As Single) As Single
            On Error Resume Next
            If ora = 1 Then
                Dim Usuar_1 = 15 * (12 - ora), UsuarOra_1 = Usuar_1
                Return UsuarOra_1
            Else
                Dim UsuarOra_1 As Single = 15 * (1 + 11 - ora - 1), _
                UsuarOra_2 As Single = 15 * (1 + 11 - ora), Usuar_mezzasuperiore As Single = (UsuarOra_1 + UsuarOra_2) / 2
                Return Usuar_mezzasuperiore
            End If
        End Function

        ''' <summary>
        ''' Restituisce la curva della traiettoria solare per il giorno tipo di un mese
        ''' </summary>
        ''' <param name="month">Mese da 1 a 12</param>
        ''' <param name="angoloEdificio">Angolo dell'edificio rispetto al Nord in gradi decimali</param>
        ''' <param name="Raggio">Raggio della volta celeste</param>
        ''' <param name="deltaX">Valore che indica l'offset sull'asse x</param>
        ''' <param name="deltaY">Valore che indica l'offset sull'asse y</param>
        ''' <returns>La lista dei punti della traiettoria</returns>
        Public Function GetSolarPathByMonth(ByVal month As Integer, ByVal angoloEdificio As Single, ByVal Raggio As Single, ByVal deltaX As Single, ByVal deltaY As Single) As List(Of devDept.Geometry.Point3D)
            ' Builds the sun's path for the month's representative day as 3D points on a dome of
            ' radius Raggio, one every quarter hour, keeping only samples with positive altitude;
            ' with On Error Resume Next a failing statement is skipped and sampling continues.
            On Error Resume Next
            Dim pathSole As New List(Of devDept.Geometry.Point3D)
            ' Holds the day of the year that Alfa and Beta take as input.
            Dim delta As Integer = Me.Ennesimo_GiornoDellAnno(month)

            'Conversione dell'angolo da sessadecimale ai radianti
            angoloEdificio = angoloEdificio * (PI / 180)

            ' Sampling runs from ora 4 through 23 (77 samples); 0.25 is exact in binary floating
            ' point, so each step lands exactly on a quarter hour.
            Dim alfa, beta, y, x As Single, ora As Single = 4
            Dim z As Single

            Do While ora <= 23.0
                alfa = Me.Alfa(delta, ora)
                ' Subtracting the building angle, now in radians, puts the azimuth in the
                ' building's frame, so the drawn path turns with the building.
                alfa = alfa - angoloEdificio
                beta = Me.Beta(delta, ora)

                'SOLO DI GIORNO
                If beta <= 0 Then
                    'di notte il sole scende e si và a coricare: 
                    '    non se ne tiene conto per la traiettoria solare
                Else
                    'ok è giorno...
                    ' ax è il seno dell'angolo formato dal sole di fronte a noi in proiezione orizzontale rispetto a Nord
                    Dim ax As Single = Sin(alfa), ay As Single = -Cos(alfa)

                    'altezza del punto sulla volta di raggio Raggio
                    z = Raggio * Sin(beta)
                    'proiezione sul suolo: coordinate cartesiane dalle coordinate polari. Ricorda ALFA è espresso e misurato in radianti
                    y = Raggio * Sqrt((1 - (Sin(beta) ^ 2)) / (1 + ((Tan(alfa) ^ 2))))
                    ' Since √(1 − sin²β) = cos β and 1/√(1 + tan²α) = |cos α|, y = Raggio·cos
                    ' β·|cos α| and x = y·tan α; the sign fixes below make x = Raggio·cos β·sin α
                    ' and y = −Raggio·cos β·cos α. Example: Raggio 10, altitude 30°, azimuth 0
                    ' gives z = 5, x = 0, y ≈ −8.66.
                    x = y * Tan(alfa)

                    'il segno delle coordinate segue il quadrante dell'azimut
                    If (((ax > 0) And (x < 0)) Or ((ax < 0) And (x > 0))) Then x = -x

                    ' y takes the sign of −cos α, so azimuth 0 falls on negative y and azimuth ±π
                    ' on positive y.
                    If ((ay > 0) And (y < 0)) Or ((ay < 0) And (y > 0)) Then
                        y = -y
                    End If

                    ' Samples with a NaN coordinate are dropped, leaving a gap rather than a bad
                    ' point; the offsets are applied to kept points only.
                    If Not Single.IsNaN(x) AndAlso Not Single.IsNaN(y) AndAlso Not Single.IsNaN(z) Then

                        'offset rispetto all'origine in x
                        x = x + deltaX
                        'offset rispetto all'origine in y
                        y = y + deltaY

                        'Aggiungo il punto trovato alla lista
                        pathSole.Add(New devDept.Geometry.Point3D(x, y, z))
                    End If

                End If
                ora += 0.25
            Loop

            Return pathSole

        End Function

        ''' <summary>
        ''' Restituisce la curva della posizione solare a una certa ora nei dodici mesi
        ''' </summary>
        ''' <param name="ora">Ora del giorno</param>
        ''' <param name="angoloEdificio">Angolo dell'edificio rispetto al Nord in gradi decimali</param>
        ''' <param name="Raggio">Raggio della volta celeste</param>
        ''' <param name="deltaX">Valore che indica l'offset sull'asse x</param>
        ''' <param name="deltaY">Valore che indica l'offset sull'asse y</param>
        ''' <param name="indiceGiugno">Indice del punto del mese di Giugno</param>
        ''' <returns>La lista dei punti della traiettoria</returns>
        Public Function GetSolarPathByHour(ByVal ora As Single, ByVal angoloEdificio As Single, ByVal Raggio As Single, ByVal deltaX As Single, ByVal deltaY As Single, ByRef indiceGiugno As Integer) As List(Of devDept.Geometry.Point3D)
            ' Builds the curve through the sun's positions at one clock hour on the twelve
            ' representative days, with the same dome projection, rotation and offsets as
            ' GetSolarPathByMonth. Months whose altitude at that hour is not positive are skipped,
            ' so the list can hold fewer than twelve points.
            On Error Resume Next
            Dim pathSole As New List(Of devDept.Geometry.Point3D)

            'Conversione dell'angolo da sessadecimale ai radianti
            angoloEdificio = angoloEdificio * (PI / 180)

            Dim day As Integer
            Dim alfa, beta, y, x As Single
            Dim z As Single


            ' month is a Single and is converted to Integer when passed to
            ' Ennesimo_GiornoDellAnno; the whole values 1…12 convert exactly.
            For month As Single = 1 To 12
                day = Me.Ennesimo_GiornoDellAnno(month)
                alfa = Me.Alfa(day, ora)
                alfa = alfa - angoloEdificio
                beta = Me.Beta(day, ora)


                If beta <= 0 Then
                    'di notte il sole scende e si và a coricare: 
                    '    non se ne tiene conto per la traiettoria solare
                Else
                    'ok è giorno...
                    ' ax è il seno dell'angolo formato dal sole di fronte a noi in proiezione orizzontale rispetto a Nord
                    Dim ax As Single = Sin(alfa)
                    Dim ay As Single = -Cos(alfa)

                    'altezza del punto sulla volta di raggio Raggio
                    z = Raggio * Sin(beta)
                    'proiezione sul suolo: coordinate cartesiane dalle coordinate polari. Ricorda ALFA è espresso e misurato in radianti
                    y = Raggio * Sqrt((1 - (Sin(beta) ^ 2)) / (1 + ((Tan(alfa) ^ 2))))
                    x = y * Tan(alfa)

                    'il segno delle coordinate segue il quadrante dell'azimut
                    If (((ax > 0) And (x < 0)) Or ((ax < 0) And (x > 0))) Then x = -x

                    If ((ay > 0) And (y < 0)) Or ((ay < 0) And (y > 0)) Then y = -y

                    ' Only kept points receive an index. indiceGiugno is set to the June point's
                    ' position in the returned list, and it keeps the caller's value when June
                    ' yields no kept point.
                    If Not Single.IsNaN(x) AndAlso Not Single.IsNaN(y) AndAlso Not Single.IsNaN(z) Then
                        'offset rispetto all'origine in x
                        x += deltaX
                        'offset rispetto all'origine in y
                        y += deltaY

                        'Aggiungo il punto trovato alla lista
                        pathSole.Add(New devDept.Geometry.Point3D(x, y, z))
                        'indice del mese a Giugno
                        If month = 6 Then indiceGiugno = pathSole.Count - 1
                    End If
                End If

            Next

            Return pathSole

        End Function

        ''' <summary>
        ''' Stores the site latitude in degrees; all other fields stay zero until a calculation or
        ''' ReadXml fills them.
        ''' </summary>
        Public Sub New(ByVal _Latitudine_Comune_ As Double)
            p_Latitudine_Comune_Sessagesimale = _Latitudine_Comune_
        End Sub

        ''' <summary>
        ''' Returns Nothing, as IXmlSerializable implementations normally do.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads back what WriteXml writes, and also accepts longer element names for the same
        ''' groups. The reader only moves forward, so each group and each indexed element is matched
        ''' against the current node in WriteXml's order. An absent element (WriteXml omits zeros)
        ''' is not matched, and its slot keeps its current value. Under On Error Resume Next a
        ''' failing read is skipped and reading carries on.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As Xml.XmlReader) Implements IXmlSerializable.ReadXml

            On Error Resume Next
            ' The whole object sits inside a Sole element, entered here and closed by the final
            ' ReadEndElement.
            reader.ReadStartElement("Sole")
            ' Val parses with '.' as the decimal separator whatever the culture, matching the Str
            ' output that WriteXml produces.
            If (reader.Name = "Fi") Then p_Latitudine_Comune_Sessagesimale = Val(reader.ReadElementString("Fi"))
            If (reader.Name = "Long") Then Longitudine = Val(reader.ReadElementString)


            ' Every group follows one pattern: enter the wrapper, try indices 1…12 in order, then
            ' consume the wrapper's end tag if the reader is on it.
            If (reader.Name = "d") OrElse (reader.Name = "Delta") Then
                reader.ReadStartElement()
                For i = 0 To 11
                    ' Both short names d1…d12 and long names Delta_1…Delta_12 are accepted.
                    If reader.Name = "d" & (i + 1).ToString OrElse (reader.Name = "Delta_" & (i + 1).ToString) Then
                        Delta(i) = Val(reader.ReadElementString)
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If (reader.Name = "o") OrElse (reader.Name = "Omegas") Then
                reader.ReadStartElement()
                For i = 0 To 11
                    If reader.Name = "o" & (i + 1).ToString OrElse (reader.Name = "Omegas_" & (i + 1).ToString) Then
                        Omega_s(i) = Val(reader.ReadElementString)
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            ' The menoOmegas and D groups are read only to step past them; their values are not
            ' stored.
            If (reader.Name = "menoOmegas") Then
                reader.ReadStartElement("menoOmegas")
                For i = 0 To 11
                    If reader.Name = "menoOmegas_" & (i + 1).ToString Then
                        reader.ReadElementString("menoOmegas_" & (i + 1))
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If reader.Name = "D" Then
                reader.ReadStartElement("D")
                For i = 0 To 11
                    If reader.Name = "D_" & (i + 1).ToString Then
                        reader.ReadElementString("D_" & (i + 1))
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If (reader.Name = "o1") OrElse (reader.Name = "OmegaPrimo") Then
                reader.ReadStartElement()
                For i = 0 To 11
                    If reader.Name = "o1_" & (i + 1).ToString OrElse (reader.Name = "OmegaPrimo_" & (i + 1).ToString) Then
                        Omega_primo(i) = Val(reader.ReadElementString)
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If (reader.Name = "o2") OrElse (reader.Name = "OmegaSecondo") Then
                reader.ReadStartElement()
                For i = 0 To 11
                    If reader.Name = "o2_" & (i + 1).ToString OrElse (reader.Name = "OmegaSecondo_" & (i + 1).ToString) Then
                        Omega_secondo(i) = Val(reader.ReadElementString)
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            ' Groups o3…o6 fill Omega_primo_1, Omega_primo_2, Omega_secondo_1 and Omega_secondo_2
            ' in that order, matching WriteXml; their long names have no underscore before the
            ' index.
            If (reader.Name = "o3") OrElse (reader.Name = "Omega_a_1_y") Then
                reader.ReadStartElement()
                For i = 0 To 11
                    If reader.Name = "o3_" & (i + 1).ToString OrElse (reader.Name = "Omega_a_1_y" & (i + 1).ToString) Then
                        Omega_primo_1(i) = Val(reader.ReadElementString)
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If (reader.Name = "o4") OrElse (reader.Name = "Omega_a_2_y") Then
                reader.ReadStartElement()
                For i = 0 To 11
                    If reader.Name = "o4_" & (i + 1).ToString OrElse (reader.Name = "Omega_a_2_y" & (i + 1).ToString) Then
                        Omega_primo_2(i) = Val(reader.ReadElementString)
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If (reader.Name = "o5") OrElse (reader.Name = "Omega_t_1_y") Then
                reader.ReadStartElement()
                For i = 0 To 11
                    If reader.Name = "o5_" & (i + 1).ToString OrElse (reader.Name = "Omega_t_1_y" & (i + 1).ToString) Then
                        Omega_secondo_1(i) = Val(reader.ReadElementString)
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If (reader.Name = "o6") OrElse (reader.Name = "Omega_t_2_y") Then
                reader.ReadStartElement()
                For i = 0 To 11
                    If reader.Name = "o6_" & (i + 1).ToString OrElse (reader.Name = "Omega_t_2_y" & (i + 1).ToString) Then
                        Omega_secondo_2(i) = Val(reader.ReadElementString)
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If


            ' Rb and R fill the obstacle-free arrays, and the _ConOstruzioni groups fill the
            ' obstacle arrays.
            If reader.Name = "Rb" Then
                reader.ReadStartElement("Rb")
                For i = 0 To 11
                    If reader.Name = "Rb_" & (i + 1).ToString Then
                        Rb_SenzaOstruzioni(i) = Val(reader.ReadElementString("Rb_" & (i + 1)))
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If reader.Name = "Rb_ConOstruzioni" Then
                reader.ReadStartElement("Rb_ConOstruzioni")
                For i = 0 To 11
                    If reader.Name = "Rb_ConOstruzioni_" & (i + 1).ToString Then
                        Rb_ConOstruzioni(i) = Val(reader.ReadElementString("Rb_ConOstruzioni_" & (i + 1)))
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If reader.Name = "R" Then
                reader.ReadStartElement("R")
                For i = 0 To 11
                    If reader.Name = "R_" & (i + 1).ToString Then
                        R_SenzaOstruzioni(i) = Val(reader.ReadElementString("R_" & (i + 1)))
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If reader.Name = "R_ConOstruzioni" Then
                reader.ReadStartElement("R_ConOstruzioni")
                For i = 0 To 11
                    If reader.Name = "R_ConOstruzioni_" & (i + 1).ToString Then
                        R_ConOstruzioni(i) = Val(reader.ReadElementString("R_ConOstruzioni_" & (i + 1)))
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            ' Daily and monthly groups accept hg, hgo, hm or hmo plus the index, or the long
            ' names, each group filling one array.
            If (reader.Name = "Hgiornaliera") Then
                reader.ReadStartElement("Hgiornaliera")
                For i = 0 To 11
                    If reader.Name = "hg" & (i + 1).ToString OrElse (reader.Name = "Hgiornaliera_" & (i + 1).ToString) Then
                        H_GG_SenzaOstruzioni(i) = Val(reader.ReadElementString)
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If reader.Name = "Hgiornaliera_ConOstruzioni" Then
                reader.ReadStartElement("Hgiornaliera_ConOstruzioni")
                For i = 0 To 11
                    If reader.Name = "hgo" & (i + 1).ToString OrElse (reader.Name = "Hgiornaliera_ConOstruzioni_" & (i + 1).ToString) Then
                        H_GG_ConOstruzioni(i) = Val(reader.ReadElementString)
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If reader.Name = "Hmensile" Then
                reader.ReadStartElement("Hmensile")
                For i = 0 To 11
                    If reader.Name = "hm" & (i + 1).ToString OrElse (reader.Name = "Hmensile_" & (i + 1).ToString) Then
                        H_MM_SenzaOstruzioni(i) = Val(reader.ReadElementString)
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            If reader.Name = "Hmensile_ConOstruzioni" Then
                reader.ReadStartElement("Hmensile_ConOstruzioni")
                For i = 0 To 11
                    If reader.Name = "hmo" & (i + 1).ToString OrElse (reader.Name = "Hmensile_ConOstruzioni_" & (i + 1).ToString) Then
                        H_MM_ConOstruzioni(i) = Val(reader.ReadElementString)
                    End If
                Next
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If

            ' WriteXml writes these values interleaved by month (n1, Delta1, T1 … ca1, then n2 …),
            ' so each index is checked in that same order; a Delta value found here overwrites one
            ' read from the d group.
            For i = 0 To 11
                ' ReadElementString(reader.Name) reads whichever of the two accepted names
                ' matched.
                If reader.Name = "n" & (i + 1).ToString Or (reader.Name = "n_GiornoDellAnno" & (i + 1)) Then
                    n_GiornoDellAnno(i) = Val(reader.ReadElementString(reader.Name))
                End If

                If reader.Name = "Delta" & (i + 1) Then
                    Delta(i) = Val(reader.ReadElementString("Delta" & (i + 1)))
                End If
                If reader.Name = "T" & (i + 1) Then
                    T(i) = Val(reader.ReadElementString("T" & (i + 1)))
                End If
                If reader.Name = "U" & (i + 1) Then
                    U(i) = Val(reader.ReadElementString("U" & (i + 1)))
                End If
                If reader.Name = "V" & (i + 1) Then
                    V(i) = Val(reader.ReadElementString("V" & (i + 1)))
                End If
                If reader.Name = "Th" & (i + 1) Then
                    Th(i) = Val(reader.ReadElementString("Th" & (i + 1)))
                End If
                If reader.Name = "Uh" & (i + 1) Then
                    Uh(i) = Val(reader.ReadElementString("Uh" & (i + 1)))
                End If
                If reader.Name = "Vh" & (i + 1) Then
                    Vh(i) = Val(reader.ReadElementString("Vh" & (i + 1)))
                End If

                ' The flag is written only when True, so an absent element leaves the slot at its
                ' current value.
                If reader.Name = "ca" & (i + 1).ToString Or (reader.Name = "calcoloDiverso_sottocasoF23_Rb" & (i + 1)) Then
                    calcoloDiverso_sottocasoF23_Rb(i) = CBool(reader.ReadElementString(reader.Name))
                End If
            Next
            ' Closes the Sole element opened at the start.
            If reader.NodeType = System.Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End Sub

        ''' <summary>
        ''' Writes the Sole element: latitude and longitude, then one wrapper per array group with
        ''' indexed children, then the per-month values interleaved by month. Values exactly 0 and
        ''' False flags are left out, and ReadXml leaves unmatched slots unchanged. Str writes '.'
        ''' as the decimal separator and a leading space for non-negative numbers, which Val reads
        ''' back.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As Xml.XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("Sole")
            writer.WriteElementString("Fi", Str(p_Latitudine_Comune_Sessagesimale))
            writer.WriteElementString("Long", Str(Longitudine))

            ' Wrappers are written even when all twelve values are 0, so every group's tag is
            ' present for ReadXml.
            writer.WriteStartElement("d")
            For i = 0 To 11
                If Delta(i) <> 0 Then writer.WriteElementString("d" & (i + 1), Str(Delta(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("o")
            For i = 0 To 11
                If Omega_s(i) <> 0 Then writer.WriteElementString("o" & (i + 1), Str(Omega_s(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("o1")
            For i = 0 To 11
                If Omega_primo(i) <> 0 Then writer.WriteElementString("o1_" & (i + 1), Str(Omega_primo(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("o2")
            For i = 0 To 11
                If Omega_secondo(i) <> 0 Then writer.WriteElementString("o2_" & (i + 1), Str(Omega_secondo(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("o3")
            For i = 0 To 11
                If Omega_primo_1(i) <> 0 Then writer.WriteElementString("o3_" & (i + 1), Str(Omega_primo_1(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("o4")
            For i = 0 To 11
                If Omega_primo_2(i) <> 0 Then writer.WriteElementString("o4_" & (i + 1), Str(Omega_primo_2(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("o5")
            For i = 0 To 11
                If Omega_secondo_1(i) <> 0 Then writer.WriteElementString("o5_" & (i + 1), Str(Omega_secondo_1(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("o6")
            For i = 0 To 11
                If Omega_secondo_2(i) <> 0 Then writer.WriteElementString("o6_" & (i + 1), Str(Omega_secondo_2(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("Rb")
            For i = 0 To 11
                If Rb_SenzaOstruzioni(i) <> 0 Then writer.WriteElementString("Rb_" & (i + 1), Str(Rb_SenzaOstruzioni(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("Rb_ConOstruzioni")
            For i = 0 To 11
                If Rb_ConOstruzioni(i) <> 0 Then writer.WriteElementString("Rb_ConOstruzioni_" & (i + 1), Str(Rb_ConOstruzioni(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("R")
            For i = 0 To 11
                If R_SenzaOstruzioni(i) <> 0 Then writer.WriteElementString("R_" & (i + 1), Str(R_SenzaOstruzioni(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("R_ConOstruzioni")
            For i = 0 To 11
                If R_ConOstruzioni(i) <> 0 Then writer.WriteElementString("R_ConOstruzioni_" & (i + 1), Str(R_ConOstruzioni(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("Hgiornaliera")
            For i = 0 To 11
                If H_GG_SenzaOstruzioni(i) <> 0 Then writer.WriteElementString("hg" & (i + 1), Str(H_GG_SenzaOstruzioni(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("Hgiornaliera_ConOstruzioni")
            For i = 0 To 11
                If H_GG_ConOstruzioni(i) <> 0 Then writer.WriteElementString("hgo" & (i + 1), Str(H_GG_ConOstruzioni(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("Hmensile")
            For i = 0 To 11
                If H_MM_SenzaOstruzioni(i) <> 0 Then writer.WriteElementString("hm" & (i + 1), Str(H_MM_SenzaOstruzioni(i)))
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("Hmensile_ConOstruzioni")
            For i = 0 To 11
                If H_MM_ConOstruzioni(i) <> 0 Then writer.WriteElementString("hmo" & (i + 1), Str(H_MM_ConOstruzioni(i)))
            Next
            writer.WriteEndElement()

            For i = 0 To 11
                ' Unlike the other values, the day of the year is written for every month, zero or
                ' not.
                writer.WriteElementString("n" & (i + 1), Str(n_GiornoDellAnno(i)))
                If Delta(i) <> 0 Then writer.WriteElementString("Delta" & (i + 1), Str(Delta(i)))
                If T(i) <> 0 Then writer.WriteElementString("T" & (i + 1), Str(T(i)))
                If U(i) <> 0 Then writer.WriteElementString("U" & (i + 1), Str(U(i)))
                If V(i) <> 0 Then writer.WriteElementString("V" & (i + 1), Str(V(i)))
                If Th(i) <> 0 Then writer.WriteElementString("Th" & (i + 1), Str(Th(i)))
                If Uh(i) <> 0 Then writer.WriteElementString("Uh" & (i + 1), Str(Uh(i)))
                If Vh(i) <> 0 Then writer.WriteElementString("Vh" & (i + 1), Str(Vh(i)))
                If calcoloDiverso_sottocasoF23_Rb(i) Then writer.WriteElementString("ca" & (i + 1), Str(calcoloDiverso_sottocasoF23_Rb(i)))
            Next
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Maps a month number 1…12 to a fixed day of the year used as its representative day (June
        ''' gives 162); any other number matches no Case and returns the Integer default 0.
        ''' </summary>
        Public Function Ennesimo_GiornoDellAnno(ByVal nMeseDa1a12 As Integer) As Integer
            On Error Resume Next
            Select Case nMeseDa1a12
                Case 1
                    Ennesimo_GiornoDellAnno = 17
                Case 2
                    Ennesimo_GiornoDellAnno = 47
                Case 3
                    Ennesimo_GiornoDellAnno = 75
                Case 4
                    Ennesimo_GiornoDellAnno = 105
                Case 5
                    Ennesimo_GiornoDellAnno = 135
                Case 6
                    Ennesimo_GiornoDellAnno = 162
                Case 7
                    Ennesimo_GiornoDellAnno = 198
                Case 8
                    Ennesimo_GiornoDellAnno = 228
                Case 9
                    Ennesimo_GiornoDellAnno = 258
                Case 10
                    Ennesimo_GiornoDellAnno = 288
                Case 11
                    Ennesimo_GiornoDellAnno = 318
                Case 12
                    Ennesimo_GiornoDellAnno = 344
            End Select
        End Function

        ''' <summary>
        ''' Fills the month's day of the year, its declination δ in degrees and Omega_s = acos(−tan
        ''' φ·tan δ) in degrees. Example: φ 45° in June (day 162) gives δ ≈ 23.09° and tan δ ≈
        ''' 0.4263, so Omega_s = acos(−0.4263) ≈ 115.23°. When |tan φ·tan δ| exceeds 1, Acos returns
        ''' NaN and Omega_s carries it. Both public calculations call this first, so δ and Omega_s
        ''' are current before T, U and V are formed.
        ''' </summary>
        Private Sub Calcola_IRRADIANZA_DatiMensili(ByVal nMeseDa0a11 As Integer)
            On Error Resume Next
            Dim UNITARIO As Double = PI / 180
            ' The array index is 0-based and the month number 1-based, hence the + 1.
            n_GiornoDellAnno(nMeseDa0a11) = Ennesimo_GiornoDellAnno(nMeseDa0a11 + 1)
            ' quindi ora passiamo ai calcoli che interessano il sottoprogramma:
            Delta(nMeseDa0a11) = 23.45 * Sin(360 / 365 * (284 + n_GiornoDellAnno(nMeseDa0a11)) * UNITARIO)
            Dim gradi_per_OMEGAs As Double = Acos(-Tan(p_Latitudine_Comune_Sessagesimale * UNITARIO) * Tan(Delta(nMeseDa0a11) * UNITARIO)) / UNITARIO
            Omega_s(nMeseDa0a11) = gradi_per_OMEGAs
        End Sub

        ''' <summary>
        ''' Clips a surface's two zero-crossing hour angles to daylight −omegas…omegas, returning
        ''' the start in omegaprimo1 and the end in omegasecondo1. If omega2 lies in −omegas…0 and
        ''' omega1 in 0…omegas, the span is split: −omegas…omega2 first, omega1…omegas second, and
        ''' True is returned. Otherwise the second span copies the first and False is returned. With
        ''' omegas 115, omega1 40 and omega2 −30, the result is −115…−30 plus 40…115.
        ''' </summary>
        Private Function CalcolaOmega1Omega2(ByVal omegas As Double, ByVal omega1 As Double, ByVal omega2 As Double, ByRef omegaprimo1 As Double, ByRef omegasecondo1 As Double, ByRef omegaprimo2 As Double, ByRef omegasecondo2 As Double) As Boolean
            ' omega1 > omega2 means the sunlit time runs from omega1 upward and wraps round to
            ' omega2; the branches cover omega1 past sunset and omega1 within daylight.
            If (omega1 > omega2) And (omega1 > omegas) Then
                If omega2 > (-omegas) Then omegaprimo1 = Min(omega1, -omegas) Else omegaprimo1 = 0
                If omega2 > (-omegas) Then omegasecondo1 = Min(omega2, omegas) Else omegasecondo1 = 0
            ElseIf (omega1 > omega2) And (omega1 <= omegas) Then
                If omega2 > (-omegas) Then omegaprimo1 = -omegas Else omegaprimo1 = Max(omega1, -omegas)
                If omega2 > (-omegas) Then omegasecondo1 = omega2 Else omegasecondo1 = Max(omega2, omegas)

            Else
                ' Non-wrapping case: omega1…omega2 is intersected with daylight.
                omegaprimo1 = Max(omega1, -omegas)
                omegasecondo1 = Min(omega2, omegas)
            End If
            'in questo caso l'intervallo di soleggiamento si divide in due tratti
            If (omega2 > (-omegas) And omega2 < 0) And (omega1 > 0 And omega1 <= omegas) Then
                omegaprimo1 = -omegas
                omegasecondo1 = omega2
                omegaprimo2 = omega1
                omegasecondo2 = omegas

                Return True
            Else
                ' Copying the single span keeps callers that read the second span consistent when
                ' there is only one.
                omegaprimo2 = omegaprimo1
                omegasecondo2 = omegasecondo1
            End If
            Return False
            On Error Resume Next
        End Function

        ''' <summary>
        ''' Computes the month's declination and sunset angle, the horizontal and tilted T, U and V
        ''' for tilt beta_radianti and azimuth gamma_radianti, and from them Omega_primo and
        ''' Omega_secondo, plus the split spans and flag when the span wraps. It stores no
        ''' irradiation values; Calcola_IRRADIANZA_PerBetaGamma repeats these steps before computing
        ''' Rb.
        ''' </summary>
        Public Sub Calcola_AngoliSole_PerBetaGamma(ByVal nMeseDa0a11 As Integer, ByVal gamma_radianti As Double, ByVal beta_radianti As Double, ByRef Ostacoli As TERMOLOG.Archivi.Solare.clOstacoli)
            On Error Resume Next
            ' δ and φ are kept in degrees and converted here, while tilt and azimuth already
            ' arrive in radians.
            Const UNITARIO As Double = PI / 180
            ' dalla latitudine comune e da DELTA e da OMEGAs si trovano i valori di
            ' T, U, V che poi consentono di trovare Omega primo ed Omega secondo

            Call Calcola_IRRADIANZA_DatiMensili(nMeseDa0a11)
            '========================================================================================
            ' valori Th,Uh,Vh per la superficie orizzontale
            Th(nMeseDa0a11) = Sin(Delta(nMeseDa0a11) * UNITARIO) * Sin(p_Latitudine_Comune_Sessagesimale * UNITARIO)
            Uh(nMeseDa0a11) = Cos(Delta(nMeseDa0a11) * UNITARIO) * Cos(p_Latitudine_Comune_Sessagesimale * UNITARIO)
            Vh(nMeseDa0a11) = 0
            '========================================================================================
            T(nMeseDa0a11) = Sin(Delta(nMeseDa0a11) * UNITARIO) * _
                            (Sin(p_Latitudine_Comune_Sessagesimale * UNITARIO) * Cos(beta_radianti) - Cos(p_Latitudine_Comune_Sessagesimale * UNITARIO) _
                            * Sin(beta_radianti) * Cos(gamma_radianti))
            ' T, U and V come from expanding the incidence-angle cosine for tilt β and azimuth γ;
            ' with β = 0 they reduce to Th, Uh and 0.
            U(nMeseDa0a11) = Cos(Delta(nMeseDa0a11) * UNITARIO) * _
                            (Cos(p_Latitudine_Comune_Sessagesimale * UNITARIO) * Cos(beta_radianti) + Sin(p_Latitudine_Comune_Sessagesimale * UNITARIO) _
                            * Sin(beta_radianti) * Cos(gamma_radianti))
            V(nMeseDa0a11) = Cos(Delta(nMeseDa0a11) * UNITARIO) * _
                            (Sin(beta_radianti) * Sin(gamma_radianti))
            ' Putting t = tan(ω/2) turns T + U·cos ω + V·sin ω = 0 into (T − U)·t² + 2V·t + (T +
            ' U) = 0, whose discriminant over four is U² + V² − T²; the roots are t = (−V ±
            ' √Delta2)/(T − U), and ω = 2·atan(t).
            Dim Delta2 As Single = Pow(U(nMeseDa0a11), 2) + Pow(V(nMeseDa0a11), 2) - Pow(T(nMeseDa0a11), 2)
            ' With a negative Delta2, Sqrt gives NaN; the roots are still computed but are used
            ' only in the branch where Delta2 > 0.
            Dim numeratore1 As Single = -V(nMeseDa0a11) + Sqrt(Delta2)
            Dim numeratore2 As Single = -V(nMeseDa0a11) - Sqrt(Delta2)
            Dim denominatore As Single = T(nMeseDa0a11) - U(nMeseDa0a11)
            Dim calcolo1 As Single = numeratore1 / denominatore, calcolo2 As Single = numeratore2 / denominatore
            ' Roots in degrees, within −180…180. Example, a south-facing vertical wall (β 90°, γ
            ' 0) at φ 45° in June: T ≈ −0.2772, U ≈ 0.6505, V = 0, Delta2 ≈ 0.3463, so the roots
            ' are ±2·atan(0.6343) ≈ ±64.77°.
            Dim alfa_1 As Single = Atan(calcolo1) * 2 * (180 / PI), alfa_2 As Single = Atan(calcolo2) * 2 * (180 / PI)
            ' Reset before the tests so that a split found in an earlier call for this month does
            ' not linger.
            calcoloDiverso_sottocasoF23_Rb(nMeseDa0a11) = False
            '========================================================================================
            If Delta2 <= 0 Then
                ' il segno della somma di T e U dice se la superficie è sempre soleggiata o mai
                If T(nMeseDa0a11) + U(nMeseDa0a11) > 0 Then Omega_primo(nMeseDa0a11) = -Omega_s(nMeseDa0a11) : Omega_secondo(nMeseDa0a11) = Omega_s(nMeseDa0a11) Else Omega_primo(nMeseDa0a11) = 0 : Omega_secondo(nMeseDa0a11) = 0
            Else
                ' alfa e' un angolo che puo' assere calcolato in due modi: 2*Alfa 1 e 2*Alfa 2
                Dim alfa1 As Single, alfa2 As Single
                ' For vertical surfaces facing γ = ±90°, T and U are both practically zero and the
                ' quotient breaks down, so the crossings are set directly: at +90° cos θ = cos
                ' δ·sin ω is positive from 0 to 180, and at −90° from −180 to 0.
                If (Abs(beta_radianti - PI / 2) < 0.0001) And Abs(gamma_radianti - PI / 2) < 0.0001 Then
                    alfa1 = 0
                    alfa2 = 180
                ElseIf (Abs(beta_radianti - PI / 2) < 0.0001) And Abs(gamma_radianti + PI / 2) < 0.0001 Then
                    alfa1 = -180
                    alfa2 = 0
                Else
                    ' alfa1 is taken as the root where cos θ is rising: its derivative −U·sin ω +
                    ' V·cos ω is positive there, so sunlight starts at alfa1 and ends at alfa2. In
                    ' the wall example at −64.77° the test is 0 > 0.6505·sin(−64.77°) ≈ −0.589, so
                    ' alfa1 = −64.77 and alfa2 = 64.77.
                    If (V(nMeseDa0a11) * Cos(alfa_1 * UNITARIO) > U(nMeseDa0a11) * Sin(alfa_1 * UNITARIO)) Then
                        alfa1 = alfa_1 : alfa2 = alfa_2
                    Else
                        alfa1 = alfa_2 : alfa2 = alfa_1
                    End If
                End If
                ' Clips alfa1…alfa2 to daylight just as CalcolaOmega1Omega2 does; for the wall,
                ' the last branch gives Omega_primo = max(−64.77, −115.23) = −64.77 and
                ' Omega_secondo = 64.77.
                If alfa1 > alfa2 And alfa1 > Omega_s(nMeseDa0a11) Then
                    If alfa2 > -Omega_s(nMeseDa0a11) Then Omega_primo(nMeseDa0a11) = Min(alfa1, -Omega_s(nMeseDa0a11)) Else Omega_primo(nMeseDa0a11) = 0
                    If alfa2 > -Omega_s(nMeseDa0a11) Then Omega_secondo(nMeseDa0a11) = Min(alfa2, Omega_s(nMeseDa0a11)) Else Omega_secondo(nMeseDa0a11) = 0
                ElseIf alfa1 > alfa2 And alfa1 <= Omega_s(nMeseDa0a11) Then
                    If alfa2 > -Omega_s(nMeseDa0a11) Then Omega_primo(nMeseDa0a11) = -Omega_s(nMeseDa0a11) Else Omega_primo(nMeseDa0a11) = Max(alfa1, -Omega_s(nMeseDa0a11))
                    If alfa2 > -Omega_s(nMeseDa0a11) Then Omega_secondo(nMeseDa0a11) = alfa2 Else Omega_secondo(nMeseDa0a11) = Max(alfa2, Omega_s(nMeseDa0a11))
                Else
                    Omega_primo(nMeseDa0a11) = Max(alfa1, -Omega_s(nMeseDa0a11))
                    Omega_secondo(nMeseDa0a11) = Min(alfa2, Omega_s(nMeseDa0a11))
                End If

                ' When a wrapping span has both ends inside daylight, the sunlit time is
                ' −Omega_s…alfa2 plus alfa1…Omega_s, kept in the _1 and _2 arrays under the flag.
                If alfa2 > -Omega_s(nMeseDa0a11) And alfa2 < 0 And alfa1 > 0 And alfa1 <= Omega_s(nMeseDa0a11) Then
                    calcoloDiverso_sottocasoF23_Rb(nMeseDa0a11) = True
                    Omega_primo_1(nMeseDa0a11) = -Omega_s(nMeseDa0a11)
                    Omega_secondo_1(nMeseDa0a11) = alfa2

                    Omega_primo_2(nMeseDa0a11) = alfa1
                    Omega_secondo_2(nMeseDa0a11) = (Omega_s(nMeseDa0a11))
                End If
            End If
            '========================================================================================
        End Sub

        ''' <summary>
        ''' Full monthly calculation for one surface: it finds the sunlit span as in
        ''' Calcola_AngoliSole_PerBetaGamma and, when CALCOLO_conOstruzioni is True, narrows it with
        ''' obstacle data. It then sets Rb, R, daily and monthly irradiation in the obstacle arrays
        ''' or the obstacle-free ones, leaving the other set untouched. AzimutRad and BetaRad are
        ''' the surface azimuth and tilt in radians, Riflettanza weights the ground view, and the MJ
        ''' values are the horizontal daily diffuse and beam totals.
        ''' </summary>
        Public Sub Calcola_IRRADIANZA_PerBetaGamma(ByVal CALCOLO_conOstruzioni As Boolean, ByVal nM011 As Integer, ByVal AzimutRad As Double, ByVal BetaRad As Double, ByVal Riflettanza As Double, ByVal H_diffusa_MJ As Double, ByVal H_diretta_MJ As Double, ByRef Ostacoli As TERMOLOG.Archivi.Solare.clOstacoli)
            On Error Resume Next
            ' Hrt is the daily total on the horizontal and Kappa its diffuse fraction (0 in a month without irradiation).
            Dim Hrt_DaColoroRiga As Double = H_diffusa_MJ + H_diretta_MJ, Kappa As Double = If(Hrt_DaColoroRiga = 0, 0, H_diffusa_MJ / Hrt_DaColoroRiga)

            ' Replaced by the sorted crossing points from PercorsoSoleConOstacoli in obstacle
            ' mode; stays empty otherwise.
            Dim percorsoPercorrenza As New List(Of Point2D)

            Call Calcola_IRRADIANZA_DatiMensili(nM011)
            'questo pezzo di codice è per il calcolo della somma delle irradianze diretta e diffusa: 
            ' a)
            Th(nM011) = Sin(Delta(nM011) * 0.017453292519943295) * Sin(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295)
            Uh(nM011) = Cos(Delta(nM011) * 0.017453292519943295) * Cos(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295)
            Vh(nM011) = 0
            'b)
            T(nM011) = Sin(Delta(nM011) * 0.017453292519943295) * _
                            (Sin(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295) * Cos(BetaRad) - Cos(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295) _
                            * Sin(BetaRad) * Cos(AzimutRad))
            U(nM011) = Cos(Delta(nM011) * 0.017453292519943295) * _
                            (Cos(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295) * Cos(BetaRad) + Sin(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295) _
                            * Sin(BetaRad) * Cos(AzimutRad))
            V(nM011) = Cos(Delta(nM011) * 0.017453292519943295) * _
                            (Sin(BetaRad) * Sin(AzimutRad))

            ' sottotratti counts obstacle stretches; it stays 0 without obstacles, which turns off
            ' every obstacle branch below.
            Dim sottotratti As Integer, iTratto As Integer
            Dim Delta2 As Single = Pow(U(nM011), 2) + Pow(V(nM011), 2) - Pow(T(nM011), 2)
            Dim numeratore1 As Single = -V(nM011) + Sqrt(Delta2)
            Dim numeratore2 As Single = -V(nM011) - Sqrt(Delta2)
            Dim denominatore As Single = T(nM011) - U(nM011)
            Dim calcolo1 As Single = numeratore1 / denominatore, calcolo2 As Single = numeratore2 / denominatore
            ' The literals 0.017453292519943295 and 57.29577951308232 are π/180 and 180/π. From
            ' here to the split test the root solving repeats Calcola_AngoliSole_PerBetaGamma step
            ' for step, so a change to one applies to both.
            Dim alfa_1 As Single = Atan(calcolo1) * 2 * 57.29577951308232, alfa_2 As Single = Atan(calcolo2) * 2 * 57.29577951308232

            calcoloDiverso_sottocasoF23_Rb(nM011) = False

            ' Set by PercorsoSoleConOstacoli when an obstacle is taken to cover the path; the span
            ' is then derived from an obstacle height instead of from stretches.
            Dim ostacoloMontagna As Boolean
            ' RbNumeratore_1 and _2 serve the split span; RbNumeratore serves every other case.
            Dim RbNumeratore As Double, RbDenominatore As Double, RbNumeratore_1 As Double, RbNumeratore_2 As Double, Rb As Double
            Dim coeffCielo As Single, coeffSuolo As Single
            '===================================================================
            If Delta2 <= 0 Then
                ' il segno della somma di T e U dice se la superficie è sempre soleggiata o mai
                If T(nM011) + U(nM011) > 0 Then Omega_primo(nM011) = -Omega_s(nM011) : Omega_secondo(nM011) = Omega_s(nM011) Else Omega_primo(nM011) = 0 : Omega_secondo(nM011) = 0
            Else
                ' alfa e' un angolo che puo' assere calcolato in due modi: 2*Alfa 1 e 2*Alfa 2
                Dim alfa1 As Single, alfa2 As Single
                If (Abs(BetaRad - PI / 2) < 0.0001) And Abs(AzimutRad - PI / 2) < 0.0001 Then
                    alfa1 = 0
                    alfa2 = 180
                ElseIf (Abs(BetaRad - PI / 2) < 0.0001) And Abs(AzimutRad + PI / 2) < 0.0001 Then
                    alfa1 = -180
                    alfa2 = 0
                Else
                    If V(nM011) * Cos(alfa_1 * 0.017453292519943295) > U(nM011) * Sin(alfa_1 * 0.017453292519943295) Then alfa1 = alfa_1 : alfa2 = alfa_2 Else alfa1 = alfa_2 : alfa2 = alfa_1
                End If
                If alfa1 > alfa2 And alfa1 > Omega_s(nM011) Then
                    If alfa2 > -Omega_s(nM011) Then Omega_primo(nM011) = Min(alfa1, -Omega_s(nM011)) Else Omega_primo(nM011) = 0
                    If alfa2 > -Omega_s(nM011) Then Omega_secondo(nM011) = Min(alfa2, Omega_s(nM011)) Else Omega_secondo(nM011) = 0
                ElseIf alfa1 > alfa2 And alfa1 <= Omega_s(nM011) Then
                    If alfa2 > -Omega_s(nM011) Then Omega_primo(nM011) = -Omega_s(nM011) Else Omega_primo(nM011) = Max(alfa1, -Omega_s(nM011))
                    If alfa2 > -Omega_s(nM011) Then Omega_secondo(nM011) = alfa2 Else Omega_secondo(nM011) = Max(alfa2, Omega_s(nM011))
                Else
                    Omega_primo(nM011) = Max(alfa1, -Omega_s(nM011))
                    Omega_secondo(nM011) = Min(alfa2, Omega_s(nM011))
                End If

                If alfa2 > -Omega_s(nM011) And alfa2 < 0 And alfa1 > 0 And alfa1 <= Omega_s(nM011) Then
                    calcoloDiverso_sottocasoF23_Rb(nM011) = True
                    Omega_primo_1(nM011) = -Omega_s(nM011)
                    Omega_secondo_1(nM011) = alfa2

                    Omega_primo_2(nM011) = alfa1
                    Omega_secondo_2(nM011) = (Omega_s(nM011))
                End If
            End If
            '===================================================================

            'angoli orari dei lati sinistro (sx) e destro (dx) di ogni tratto di percorso coperto dagli ostacoli
            Dim Omega1_sx() As Single = New Single(0) {}, Omega2_sx() As Single = New Single(0) {}
            ' Per-stretch arrays: Omega1/Omega2 hold the raw crossings of the vertical planes at
            ' the left (sx) and right (dx) edge of each stretch, and OmegaPrimo/OmegaSecondo hold
            ' their daylight-clipped spans; all are resized once the stretch count is known.
            Dim Omega1_dx() As Single
            Dim Omega2_dx() As Single = New Single(0) {}
            Dim OmegaPrimo_sx() As Single = New Single(0) {}, OmegaSecondo_sx() As Single = New Single(0) {}
            Dim OmegaPrimo2_sx() As Single = New Single(0) {}, OmegaSecondo2_sx() As Single = New Single(0) {}
            Dim OmegaPrimo_dx() As Single = New Single(0) {}, OmegaSecondo_dx() As Single = New Single(0) {}
            Dim OmegaPrimo2_dx() As Single = New Single(0) {}, OmegaSecondo2_dx() As Single = New Single(0) {}

            ' The day passed is the same representative day used for δ, so the path and the
            ' coefficients describe one day.
            If CALCOLO_conOstruzioni Then
                ' Points are (azimuth, altitude) in degrees, sorted by azimuth and always an even
                ' count.
                percorsoPercorrenza = PercorsoSoleConOstacoli(Ennesimo_GiornoDellAnno(nM011 + 1), Ostacoli, ostacoloMontagna)
                ' The first and last sorted points are not stretch edges; inner points pair up as
                ' (1, 2), (3, 4)…, so 6 points give 2 stretches and 2 give none. A fully covered
                ' path comes back empty, and this yields −1, which also skips the loop.
                sottotratti = (percorsoPercorrenza.Count - 2) / 2

                ' With no stretch the one-slot defaults stay in place and are not read, because
                ' the shading branch also requires sottotratti > 0.
                If sottotratti > 0 Then
                    Dim gammaSx(sottotratti - 1) As Single, gammaDx(sottotratti - 1) As Single
                    Dim T_sx(sottotratti - 1) As Double, T_dx(sottotratti - 1) As Double, U_sx(sottotratti - 1) As Double, U_dx(sottotratti - 1) As Double, _
                        V_sx(sottotratti - 1) As Double, V_dx(sottotratti - 1) As Double
                    Dim Delta2_sx(sottotratti - 1) As Single, Delta2_dx(sottotratti - 1) As Single, _
                        alfa_1_sx(sottotratti - 1) As Single, alfa_2_sx(sottotratti - 1) As Single, _
                        alfa_1_dx(sottotratti - 1) As Single, alfa_2_dx(sottotratti - 1) As Single, _
                        confrontoV_sx(sottotratti - 1) As Single, confrontoU_sx(sottotratti - 1) As Single, _
                        confrontoV_dx(sottotratti - 1) As Single, confrontoU_dx(sottotratti - 1) As Single, _
                        alfa1_sx(sottotratti - 1) As Single, alfa2_sx(sottotratti - 1) As Single, _
                        alfa1_dx(sottotratti - 1) As Single, alfa2_dx(sottotratti - 1) As Single
                    ReDim Omega1_sx(sottotratti - 1), Omega2_sx(sottotratti - 1), Omega1_dx(sottotratti - 1), Omega2_dx(sottotratti - 1), _
                        OmegaPrimo_sx(sottotratti - 1), OmegaSecondo_sx(sottotratti - 1), OmegaPrimo_dx(sottotratti - 1), OmegaSecondo_dx(sottotratti - 1), _
                        OmegaPrimo2_sx(sottotratti - 1), OmegaSecondo2_sx(sottotratti - 1), OmegaPrimo2_dx(sottotratti - 1), OmegaSecondo2_dx(sottotratti - 1)

                    iTratto = 0
                    ' iPunto is each stretch's left edge and iPunto + 1 its right edge.
                    For iPunto As Integer = 1 To percorsoPercorrenza.Count - 2 Step 2
                        'lato sinistro del tratto: superficie verticale orientata secondo il punto del percorso
                        gammaSx(iTratto) = percorsoPercorrenza(iPunto).X - 90
                        ' Each edge becomes a vertical plane (tilt 90°) facing the edge azimuth
                        ' minus 90° on the left and plus 90° on the right; the same root solving
                        ' as for the surface gives its sunlit span, and those spans bound the
                        ' shaded time below.
                        Dim betaOstacolo As Double = PI / 2
                        Dim gammaRad_sx As Double = gammaSx(iTratto) * 0.017453292519943295
                        T_sx(iTratto) = Sin(Delta(nM011) * 0.017453292519943295) * (Sin(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295) * Cos(betaOstacolo) - Cos(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295) * Sin(betaOstacolo) * Cos(gammaRad_sx))
                        U_sx(iTratto) = Cos(Delta(nM011) * 0.017453292519943295) * (Cos(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295) * Cos(betaOstacolo) + Sin(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295) * Sin(betaOstacolo) * Cos(gammaRad_sx))
                        V_sx(iTratto) = Cos(Delta(nM011) * 0.017453292519943295) * (Sin(betaOstacolo) * Sin(gammaRad_sx))
                        Delta2_sx(iTratto) = Pow(U_sx(iTratto), 2) + Pow(V_sx(iTratto), 2) - Pow(T_sx(iTratto), 2)
                        ' As for the main surface, the roots are computed before the Delta2 test;
                        ' they are NaN and unused when Delta2 is negative.
                        alfa_1_sx(iTratto) = Atan((-V_sx(iTratto) + Sqrt(Delta2_sx(iTratto))) / (T_sx(iTratto) - U_sx(iTratto))) * 2 * 57.29577951308232
                        alfa_2_sx(iTratto) = Atan((-V_sx(iTratto) - Sqrt(Delta2_sx(iTratto))) / (T_sx(iTratto) - U_sx(iTratto))) * 2 * 57.29577951308232
                        If Delta2_sx(iTratto) <= 0 Then
                            If T_sx(iTratto) + U_sx(iTratto) > 0 Then
                                Omega1_sx(iTratto) = -Omega_s(nM011)
                                Omega2_sx(iTratto) = Omega_s(nM011)
                            Else
                                Omega1_sx(iTratto) = 0
                                Omega2_sx(iTratto) = 0
                            End If
                        Else
                            confrontoV_sx(iTratto) = V_sx(iTratto) * Cos(alfa_1_sx(iTratto) * 0.017453292519943295)
                            confrontoU_sx(iTratto) = U_sx(iTratto) * Sin(alfa_1_sx(iTratto) * 0.017453292519943295)
                            If Abs(betaOstacolo - PI / 2) < 0.0001 And Abs(gammaRad_sx - PI / 2) < 0.0001 Then
                                alfa1_sx(iTratto) = 0
                                alfa2_sx(iTratto) = 180
                            ElseIf Abs(betaOstacolo - PI / 2) < 0.0001 And Abs(gammaRad_sx + PI / 2) < 0.0001 Then
                                alfa1_sx(iTratto) = -180
                                alfa2_sx(iTratto) = 0
                            ElseIf confrontoV_sx(iTratto) > confrontoU_sx(iTratto) Then
                                alfa1_sx(iTratto) = alfa_1_sx(iTratto)
                                alfa2_sx(iTratto) = alfa_2_sx(iTratto)
                            Else
                                alfa1_sx(iTratto) = alfa_2_sx(iTratto)
                                alfa2_sx(iTratto) = alfa_1_sx(iTratto)
                            End If
                            Omega1_sx(iTratto) = alfa1_sx(iTratto)
                            Omega2_sx(iTratto) = alfa2_sx(iTratto)
                        End If
                        ' Clips the left plane's crossings to daylight; when its sunlit time
                        ' splits, the later span (OmegaPrimo2…OmegaSecondo2) is kept.
                        Dim doppioIntervallo As Boolean = CalcolaOmega1Omega2(Omega_s(nM011), Omega1_sx(iTratto), Omega2_sx(iTratto), OmegaPrimo_sx(iTratto), OmegaSecondo_sx(iTratto), OmegaPrimo2_sx(iTratto), OmegaSecondo2_sx(iTratto))
                        If doppioIntervallo Then
                            OmegaPrimo_sx(iTratto) = OmegaPrimo2_sx(iTratto)
                            OmegaSecondo_sx(iTratto) = OmegaSecondo2_sx(iTratto)
                        End If

                        'lato destro del tratto
                        gammaDx(iTratto) = percorsoPercorrenza(iPunto + 1).X + 90
                        Dim gammaRad_dx As Double = gammaDx(iTratto) * 0.017453292519943295
                        T_dx(iTratto) = Sin(Delta(nM011) * 0.017453292519943295) * (Sin(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295) * Cos(betaOstacolo) - Cos(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295) * Sin(betaOstacolo) * Cos(gammaRad_dx))
                        U_dx(iTratto) = Cos(Delta(nM011) * 0.017453292519943295) * (Cos(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295) * Cos(betaOstacolo) + Sin(p_Latitudine_Comune_Sessagesimale * 0.017453292519943295) * Sin(betaOstacolo) * Cos(gammaRad_dx))
                        V_dx(iTratto) = Cos(Delta(nM011) * 0.017453292519943295) * (Sin(betaOstacolo) * Sin(gammaRad_dx))
                        Delta2_dx(iTratto) = Pow(U_dx(iTratto), 2) + Pow(V_dx(iTratto), 2) - Pow(T_dx(iTratto), 2)
                        alfa_1_dx(iTratto) = Atan((-V_dx(iTratto) + Sqrt(Delta2_dx(iTratto))) / (T_dx(iTratto) - U_dx(iTratto))) * 2 * 57.29577951308232
                        alfa_2_dx(iTratto) = Atan((-V_dx(iTratto) - Sqrt(Delta2_dx(iTratto))) / (T_dx(iTratto) - U_dx(iTratto))) * 2 * 57.29577951308232
                        If Delta2_dx(iTratto) <= 0 Then
                            If T_dx(iTratto) + U_dx(iTratto) > 0 Then
                                Omega1_dx(iTratto) = -Omega_s(nM011)
                                Omega2_dx(iTratto) = Omega_s(nM011)
                            Else
                                Omega1_dx(iTratto) = 0
                                Omega2_dx(iTratto) = 0
                            End If
                        Else
                            confrontoV_dx(iTratto) = V_dx(iTratto) * Cos(alfa_1_dx(iTratto) * 0.017453292519943295)
                            confrontoU_dx(iTratto) = U_dx(iTratto) * Sin(alfa_1_dx(iTratto) * 0.017453292519943295)
                            If Abs(betaOstacolo - PI / 2) < 0.0001 And Abs(gammaRad_dx - PI / 2) < 0.0001 Then
                                alfa1_dx(iTratto) = 0
                                alfa2_dx(iTratto) = 180
                            ElseIf Abs(betaOstacolo - PI / 2) < 0.0001 And Abs(gammaRad_dx + PI / 2) < 0.0001 Then
                                alfa1_dx(iTratto) = -180
                                alfa2_dx(iTratto) = 0
                            ElseIf confrontoV_dx(iTratto) > confrontoU_dx(iTratto) Then
                                alfa1_dx(iTratto) = alfa_1_dx(iTratto)
                                alfa2_dx(iTratto) = alfa_2_dx(iTratto)
                            Else
                                alfa1_dx(iTratto) = alfa_2_dx(iTratto)
                                alfa2_dx(iTratto) = alfa_1_dx(iTratto)
                            End If
                            Omega1_dx(iTratto) = alfa1_dx(iTratto)
                            Omega2_dx(iTratto) = alfa2_dx(iTratto)
                        End If
                        doppioIntervallo = CalcolaOmega1Omega2(Omega_s(nM011), Omega1_dx(iTratto), Omega2_dx(iTratto), OmegaPrimo_dx(iTratto), OmegaSecondo_dx(iTratto), OmegaPrimo2_dx(iTratto), OmegaSecondo2_dx(iTratto))
                        If doppioIntervallo Then
                            OmegaPrimo_dx(iTratto) = OmegaPrimo2_dx(iTratto)
                            OmegaSecondo_dx(iTratto) = OmegaSecondo2_dx(iTratto)
                        End If
                        iTratto = iTratto + 1
                    Next
                End If
            End If

            ' Runs only with at least one stretch, so points 1 and 2 exist; the empty list of a
            ' fully covered path is handled later by zeroing Rb.
            If CALCOLO_conOstruzioni AndAlso sottotratti > 0 AndAlso ostacoloMontagna Then
                'l'ostacolo copre il sole fino all'altezza media dei primi punti: l'intervallo di soleggiamento si riduce
                Dim altezzaOstacolo As Double = (percorsoPercorrenza(1).Y + percorsoPercorrenza(2).Y) / 2
                altezzaOstacolo = altezzaOstacolo * 0.017453292519943295
                ' Hour angle where the altitude equals the obstacle height h, from sin h = Th +
                ' Uh·cos ω, taken symmetric about noon. At φ 45° in June with h = 10°: cos ω =
                ' (0.1736 − 0.2772)/0.6505 ≈ −0.159, so the span is −99.2…99.2 against Omega_s ≈
                ' 115.2.
                Omega_primo(nM011) = -Acos((Sin(altezzaOstacolo) - Th(nM011)) / Uh(nM011)) * 57.29577951308232
                Omega_secondo(nM011) = -Omega_primo(nM011)
            End If

            ' Ordinary obstacles: each stretch removes, from the sunlit span, the hour angles
            ' between its left- and right-plane limits, and the removed parts are subtracted
            ' inside the Rb integral.
            If CALCOLO_conOstruzioni AndAlso sottotratti > 0 AndAlso Not ostacoloMontagna Then
                Dim omegaInizio As Single = Omega_primo(nM011)
                Dim omegaFine As Single = Omega_secondo(nM011)
                ' These collect (start − end), (sin start − sin end) and (cos start − cos end)
                ' over all shaded parts, the negatives of each part's terms, so adding them to the
                ' full-span terms subtracts the shade.
                Dim sommaOmbra As Double, sommaSinOmbra As Double, sommaCosOmbra As Double
                For iOmbra As Integer = 0 To sottotratti - 1
                    ' Shade starts at the later of the left plane's limits and ends at the earlier
                    ' of the right plane's limits; a stretch where that leaves nothing is skipped.
                    Dim inizioOmbra As Double = Max(OmegaPrimo_sx(iOmbra), OmegaSecondo_sx(iOmbra))
                    Dim fineOmbra As Double = Min(OmegaPrimo_dx(iOmbra), OmegaSecondo_dx(iOmbra))
                    If fineOmbra < inizioOmbra Then Continue For
                    Dim ombraDa As Single = inizioOmbra
                    Dim ombraA As Single = fineOmbra
                    ' Only shade overlapping omegaInizio…omegaFine counts, clipped to that span
                    ' first. Example: span −64.77…64.77 and shade 10…30 add −20 to sommaOmbra, sin
                    ' 10° − sin 30° ≈ −0.326 to sommaSinOmbra and cos 10° − cos 30° ≈ 0.119 to
                    ' sommaCosOmbra.
                    If omegaFine - ombraDa > 0 AndAlso ombraA - omegaInizio > 0 Then
                        ombraA = Min(omegaFine, ombraA)
                        ombraDa = Max(ombraDa, omegaInizio)
                        sommaOmbra = sommaOmbra + (ombraDa - ombraA)
                        sommaSinOmbra = sommaSinOmbra + (Sin(ombraDa * 0.017453292519943295) - Sin(ombraA * 0.017453292519943295))
                        sommaCosOmbra = sommaCosOmbra + (Cos(ombraDa * 0.017453292519943295) - Cos(ombraA * 0.017453292519943295))
                    End If
                Next
                ' Integral of T + U·cos ω + V·sin ω over the span minus the shade: T·Δω in radians
                ' + U·Δsin − V·Δcos. For the wall with the 10…30 shade this is −0.2772·1.912 +
                ' 0.6505·(1.809 − 0.326) ≈ 0.435, so Rb ≈ 0.435/2.292 ≈ 0.19.
                RbNumeratore = T(nM011) * 0.017453292519943295 * (omegaFine + sommaOmbra - omegaInizio) + U(nM011) * (Sin(omegaFine * 0.017453292519943295) + sommaSinOmbra - Sin(omegaInizio * 0.017453292519943295)) - V(nM011) * (Cos(omegaFine * 0.017453292519943295) + sommaCosOmbra - Cos(omegaInizio * 0.017453292519943295))
            ElseIf calcoloDiverso_sottocasoF23_Rb(nM011) Then
                ' Split span: the same integral is taken separately over each of the two
                ' stretches.
                RbNumeratore_1 = T(nM011) * (Omega_secondo_1(nM011) - Omega_primo_1(nM011)) * 0.017453292519943295 + U(nM011) * (Sin(Omega_secondo_1(nM011) * 0.017453292519943295) - Sin(Omega_primo_1(nM011) * 0.017453292519943295)) - V(nM011) * (Cos(Omega_secondo_1(nM011) * 0.017453292519943295) - Cos(Omega_primo_1(nM011) * 0.017453292519943295))
                RbNumeratore_2 = T(nM011) * (Omega_secondo_2(nM011) - Omega_primo_2(nM011)) * 0.017453292519943295 + U(nM011) * (Sin(Omega_secondo_2(nM011) * 0.017453292519943295) - Sin(Omega_primo_2(nM011) * 0.017453292519943295)) - V(nM011) * (Cos(Omega_secondo_2(nM011) * 0.017453292519943295) - Cos(Omega_primo_2(nM011) * 0.017453292519943295))
            Else
                ' Single span; for the wall in June, −0.2772·2.261 + 0.6505·2·sin 64.77° ≈ −0.627
                ' + 1.177 = 0.550.
                RbNumeratore = T(nM011) * (Omega_secondo(nM011) - Omega_primo(nM011)) * 0.017453292519943295 + U(nM011) * (Sin(Omega_secondo(nM011) * 0.017453292519943295) - Sin(Omega_primo(nM011) * 0.017453292519943295)) - V(nM011) * (Cos(Omega_secondo(nM011) * 0.017453292519943295) - Cos(Omega_primo(nM011) * 0.017453292519943295))
            End If

            'Rb = irradianza diretta su superficie inclinata / irradianza diretta su piano orizzontale
            RbDenominatore = 2 * (Th(nM011) * 0.017453292519943295 * Omega_s(nM011) + Uh(nM011) * Sin(Omega_s(nM011) * 0.017453292519943295))
            ' The denominator is the horizontal integral over −Omega_s…Omega_s, 2·(Th·Omega_s in
            ' radians + Uh·sin Omega_s); in June that is 2·(0.2772·2.011 + 0.6505·0.9045) ≈ 2.292,
            ' giving Rb ≈ 0.550/2.292 ≈ 0.24 for the wall. The split case adds its two parts over
            ' the same denominator.
            If calcoloDiverso_sottocasoF23_Rb(nM011) Then
                Rb = RbNumeratore_1 / RbDenominatore + RbNumeratore_2 / RbDenominatore
            Else
                Rb = RbNumeratore / RbDenominatore
            End If
            ' Sky and ground view factors of a surface tilted by BetaRad: 1 and 0 when horizontal,
            ' 0.5 and 0.5 when vertical.
            coeffCielo = (1 + Cos(BetaRad)) / 2
            coeffSuolo = (1 - Cos(BetaRad)) / 2

            ' R = (1 - Kappa) * Rb + Kappa * vista cielo + riflettanza * vista suolo
            If CALCOLO_conOstruzioni Then
                ' A fully covered path returns no points, so the beam share is zeroed while the
                ' diffuse and reflected parts still count. Example for a wall with Kappa 0.4,
                ' reflectance 0.2 and Rb 0.24: R = 0.6·0.24 + 0.4·0.5 + 0.2·0.5 = 0.444, which on
                ' a 20 MJ horizontal day is 8.88 per day and 266.4 for June's 30 days.
                If ostacoloMontagna AndAlso percorsoPercorrenza.Count = 0 Then Rb = 0
                Rb_ConOstruzioni(nM011) = Rb
                R_ConOstruzioni(nM011) = (1 - Kappa) * Rb_ConOstruzioni(nM011) + Kappa * coeffCielo + Riflettanza * coeffSuolo
                H_GG_ConOstruzioni(nM011) = R_ConOstruzioni(nM011) * Hrt_DaColoroRiga
                ' DaysInMonth is taken in a fixed non-leap year, so February always counts 28
                ' days.
                H_MM_ConOstruzioni(nM011) = H_GG_ConOstruzioni(nM011) * DateTime.DaysInMonth(2010, nM011 + 1)
            Else
                Rb_SenzaOstruzioni(nM011) = Rb
                R_SenzaOstruzioni(nM011) = (1 - Kappa) * Rb_SenzaOstruzioni(nM011) + Kappa * coeffCielo + Riflettanza * coeffSuolo
                H_GG_SenzaOstruzioni(nM011) = R_SenzaOstruzioni(nM011) * Hrt_DaColoroRiga
                H_MM_SenzaOstruzioni(nM011) = H_GG_SenzaOstruzioni(nM011) * DateTime.DaysInMonth(2010, nM011 + 1)
            End If
        End Sub

        ''' <summary>
        ''' Traces the sun's path for a day of the year in (azimuth, altitude) degrees and returns,
        ''' sorted by azimuth and in an even count, the points where it crosses obstacle edges and
        ''' the horizon. It returns an empty list with ostacoloMontagna set when one union polygon
        ''' holds every path point above the horizon. It also sets ostacoloMontagna when there are
        ''' exactly two obstacle crossings and both lie on one edge or no edge rises above the sun's
        ''' peak.
        ''' </summary>
        Public Function PercorsoSoleConOstacoli(ByVal giornosolare As Integer, ByVal gliOstacoli As clOstacoli, ByRef ostacoloMontagna As Boolean) As List(Of Point2D)
            On Error Resume Next
            Dim primoPunto As Boolean
            Dim azimut As Double, altezza As Double, azimutPrec As Double, altezzaPrec As Double
            Dim RAD2DEG As Double = 180 / PI
            Dim percorsoSole As New List(Of Segment2D)
            Dim intersezioni As New List(Of Point2D)
            ' Reset first because the ByRef argument may arrive True.
            ostacoloMontagna = False
            primoPunto = True

            'percorso del sole in gradi: azimut (x) e altezza (y), a passi di un quarto d'ora
            Dim ora As Single = 3
            ' Samples ora 3 through 21 every quarter hour (73 points); each sample after the first
            ' forms a segment with the previous one, giving 72 segments, including stretches below
            ' the horizon.
            Do
                ' The sign is flipped relative to Alfa, so here hours before 11.5 give negative
                ' azimuths.
                azimut = -Alfa(giornosolare, ora) * RAD2DEG
                altezza = Beta(giornosolare, ora) * RAD2DEG
                If Not primoPunto Then percorsoSole.Add(New Segment2D(azimut, altezza, azimutPrec, altezzaPrec))
                primoPunto = False
                azimutPrec = azimut
                altezzaPrec = altezza
                ora += 0.25
            Loop While ora <= 21

            'se tutto il percorso sopra l'orizzonte sta dentro un ostacolo il sole è sempre coperto
            Dim poligoniUnione As List(Of Polygon2D) = gliOstacoli.GetUnion()
            ' A polygon covers the sun when no endpoint with positive altitude lies outside it; if
            ' no endpoint is above the horizon at all, the first polygon passes this test.
            Dim puntoFuori As Boolean
            For iPoligono As Integer = 0 To poligoniUnione.Count - 1
                puntoFuori = False
                For iSegmento As Integer = 0 To percorsoSole.Count - 1
                    If percorsoSole(iSegmento).Start.Y > 0 AndAlso Not poligoniUnione(iPoligono).IsInside(percorsoSole(iSegmento).Start) Then
                        puntoFuori = True
                        Exit For
                    End If
                    If percorsoSole(iSegmento).End.Y > 0 AndAlso Not poligoniUnione(iPoligono).IsInside(percorsoSole(iSegmento).End) Then
                        puntoFuori = True
                        Exit For
                    End If
                Next
                If Not puntoFuori Then
                    ostacoloMontagna = True
                    Return intersezioni
                End If
            Next

            ' One-slot arrays filled by GetIntersectionParameters; paramSole(0) is the position
            ' along the sun segment, used to place the crossing.
            Dim paramSole(0) As Double, paramLato(0) As Double
            Dim tolleranza As Double = 0.000001
            Dim baricentro As TERMOLOG.Archivi.Geometria.Punto = Nothing
            ' Highest altitude on the path, starting from 0, so a path wholly below the horizon
            ' leaves it at 0.
            Dim altezzaMax As Single
            For iSegmento As Integer = 0 To percorsoSole.Count - 1
                altezzaMax = Max(altezzaMax, percorsoSole(iSegmento).Start.Y)
                altezzaMax = Max(altezzaMax, percorsoSole(iSegmento).End.Y)
            Next

            'intersezioni del percorso del sole con i lati degli ostacoli
            Dim indiceLato As Integer, primoLatoIntersecato As Integer = -1, ultimoLatoIntersecato As Integer
            Dim latoSopraSole As Boolean
            ' indiceLato numbers edges across all obstacles together, so the first and last
            ' crossed edges can be compared even between different obstacles.
            For Each ostacolo As clOstacolo In gliOstacoli.Ostacoli
                For iLato As Integer = 0 To ostacolo.Poligono.Count - 1
                    Dim lato As Segment2D = ostacolo.Poligono.GetLato(iLato, tolleranza, 45)
                    ' Edges with both ends at altitude 0.0001 or lower are skipped and do not
                    ' advance indiceLato.
                    If lato.Start.Y <= 0.0001 AndAlso lato.End.Y <= 0.0001 Then Continue For
                    For iSegmento As Integer = 0 To percorsoSole.Count - 1
                        ' One edge can be crossed by several path segments, each crossing adding
                        ' its own point.
                        If Segment2D.GetIntersectionParameters(percorsoSole(iSegmento), lato, paramSole, paramLato) Then
                            Dim puntoIntersezione As Point2D = percorsoSole(iSegmento).Start + paramSole(0) * percorsoSole(iSegmento).GetDelta()
                            intersezioni.Add(puntoIntersezione)
                            If primoLatoIntersecato = -1 Then primoLatoIntersecato = indiceLato
                            ultimoLatoIntersecato = indiceLato
                        End If
                    Next
                    ' Records whether any edge reaches above the sun's peak, which the
                    ' two-crossing rule below reads.
                    If lato.Start.Y > altezzaMax OrElse lato.End.Y > altezzaMax Then latoSopraSole = True
                    indiceLato += 1
                Next
                ' Only the centroid of the last obstacle in the list remains when the loop ends.
                baricentro = ostacolo.Poligono.CalcolaBaricentroGeometrico()
            Next

            ' Counted before horizon points are added, so it reflects obstacle crossings alone.
            Dim unaSolaIntersezione As Boolean = (intersezioni.Count = 1)
            ' With exactly two obstacle crossings, the covered case is assumed when both lie on
            ' the same edge or when no edge rises above the sun's peak.
            If primoLatoIntersecato > -1 AndAlso intersezioni.Count = 2 Then
                If primoLatoIntersecato = ultimoLatoIntersecato Then
                    ostacoloMontagna = True
                ElseIf Not latoSopraSole Then
                    ostacoloMontagna = True
                End If
            End If

            'intersezioni del percorso del sole con l'orizzonte
            Dim orizzonte As New Segment2D(-1000, 0, 1000, 0)
            ' Horizon crossings are appended after the obstacle crossings, using a segment at
            ' altitude 0 from azimuth −1000 to 1000.
            For iSegmento As Integer = 0 To percorsoSole.Count - 1
                If Segment2D.GetIntersectionParameters(percorsoSole(iSegmento), orizzonte, paramSole, paramLato) Then
                    Dim puntoOrizzonte As Point2D = percorsoSole(iSegmento).Start + paramSole(0) * percorsoSole(iSegmento).GetDelta()
                    intersezioni.Add(puntoOrizzonte)
                End If
            Next

            ' With a single obstacle crossing, a partner point is supplied by repeating one of the
            ' last two points in the list, chosen by comparing the first point's azimuth with the
            ' last obstacle's centroid; nothing is added when there is no centroid.
            If unaSolaIntersezione Then
                If baricentro IsNot Nothing Then
                    If intersezioni(0).X > baricentro.X Then
                        intersezioni.Add(intersezioni(intersezioni.Count - 2))
                    Else
                        intersezioni.Add(intersezioni(intersezioni.Count - 1))
                    End If
                End If
            End If
            'i punti vanno a coppie
            If intersezioni.Count Mod 2 <> 0 Then intersezioni.Add(intersezioni(intersezioni.Count - 1))

            'ordino i punti per ascissa crescente
            Dim listaOrdinata As New ArrayList
            ' Copied into an ArrayList so it can be sorted with the non-generic comparer;
            ' ArrayList.Sort is not stable, so points with equal azimuth may change order.
            For iPunto As Integer = 0 To intersezioni.Count - 1
                listaOrdinata.Add(intersezioni(iPunto))
            Next
            Dim ordinatore As New myReverserClass
            listaOrdinata.Sort(ordinatore)
            Dim percorso As New List(Of Point2D)
            For Each punto As Object In listaOrdinata
                percorso.Add(CType(punto, Point2D))
            Next
            Return percorso
        End Function

        ''' <summary>
        ''' Orders Point2D values by X ascending, returning −1, 0 or 1.
        ''' </summary>
        Public Class myReverserClass
            Implements IComparer

            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
                If CType(x, Point2D).X = CType(y, Point2D).X Then
                    Return 0
                Else
                    If CType(x, Point2D).X < CType(y, Point2D).X Then
                        Return -1
                    Else
                        Return 1
                    End If
                End If
            End Function
        End Class

    End Class



End Namespace
