' Draws the plant, the structure table (abaco) and the sun-path chart on a Designer2D, and updates
' which buttons of the current level are in use. Every method turns model values into screen
' coordinates as value * pEdificio.Scala + OxZ + Dx (x) or + OyZ + Dy (y), so all of them depend
' on the same building scale and pan state. Shapes go onto dove.LayerCollection.SelectedLayer, so
' the layer selected before a call receives them; the abaco selects its own "Abaco" layer first.
' Most methods run under On Error Resume Next, so a failing step is skipped and drawing continues.
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.UserInterface
Imports Bralerex.XCAD2D.D2D.Entities

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.ClGlobal.edificio
Imports TERMOLOG.IG.XCad


Namespace TERMOLOG.IG

Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Hands the drawing of pImpianto to p_Disegno, then merges the snap points that p_Disegno
    ''' collected into the shared pPuntiOggetti and pLineeOggetti lists.
    ''' </summary>
    Private Sub Disegna_Impianto(ByVal dove As Designer2D, Optional LivelloPrecedente As Boolean = False, Optional idlive As Integer = -1)

        On Error Resume Next

        If LivelloCorrente = 0 Then idlive = Livelli_LivelloCorrente()

        ' These flags are set on p_Disegno before the Disegna call so that this pass uses them;
        ' Ghost follows LivelloPrecedente, and ColoriLogici is true only when the structure-colour
        ' setting equals 1.
        p_Disegno.VisualizzaCommenti = pEdificio.My_Settings_TREDNomi
        p_Disegno.Ghost = LivelloPrecedente

        p_Disegno.ColoriLogici = (pEdificio.My_Settings_ColoriStrutture = 1)
        p_Disegno.EsecutivoPannelli = Me.EsecutivoPannelli
        p_Disegno.Tensione = pImpianto.TensioneSpline

        ' The origin is OxZ + Dx, OyZ + Dy at scale Scala; the level name and GUID come from the
        ' current level, and the Boolean argument is True in every mode except printing.
        p_Disegno.Disegna(pImpianto, D2DImpianto, pEdificio.OxZ + pEdificio.Dx, pEdificio.OyZ + pEdificio.Dy, pEdificio.Scala, pEdificio.Livelli(Livelli_LivelloCorrente()).Nome, versioneDemo, pEdificio.Livelli(Livelli_LivelloCorrente()).GUID, p_Modo <> E_MODO.STAMPA, pPuntiOggetti, pLineeOggetti, MostraSconnessi)

        ' puntisnap2 is appended only when puntisnap has entries, so the two lists are extended
        ' together or not at all.
        If p_Disegno.puntisnap.Count > 0 Then
            pPuntiOggetti.AddRange(p_Disegno.puntisnap.ToArray)
            pLineeOggetti.AddRange(p_Disegno.puntisnap2.ToArray)
        End If

    End Sub

    ''' <summary>
    ''' Recomputes the Usato flag of the current level's buttons from the structures that reference
    ''' them through GUIDTermoPAD.
    ''' </summary>
    Private Sub Disegna_AggiornaBottoniUsati()

        On Error Resume Next

        If (pEdificio Is Nothing) Then Return

        Dim B As Bottone, i As Integer

        ' Every flag is cleared first, so a button that no structure references any more ends up
        ' unused.
        For i = 0 To pEdificio.Livelli(Livelli_LivelloCorrente()).Bottoni.Count - 1
            B = pEdificio.Livelli(Livelli_LivelloCorrente()).Bottoni(i)
            B.Usato = False
        Next

        Dim S As Struttura

        For k = 0 To pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
            S = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(k)
            ' Structures with an empty GUIDTermoPAD are skipped. Exit For stops at the first
            ' button whose ID matches, so only that button is marked when several share the ID.
            If S.GUIDTermoPAD <> "" Then
                For j = 0 To pEdificio.Livelli(Livelli_LivelloCorrente()).Bottoni.Count - 1
                    B = pEdificio.Livelli(Livelli_LivelloCorrente()).Bottoni(j)
                    If B.ID = S.GUIDTermoPAD Then
                        pEdificio.Livelli(Livelli_LivelloCorrente()).Bottoni(j).Usato = True
                        Exit For
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Draws the table of structures: Item1..Item5 of each tuple are the five column texts, and
    ''' Item6 is the colour of the swatch drawn to the left of the row. Nothing is drawn when the
    ''' "Abaco" layer is hidden.
    ''' </summary>
    Private Sub Disegna_AbacoStrutture(ByVal dove As Designer2D, ByVal tabella As List(Of Tuple(Of String, String, String, String, String, Color)))

        On Error Resume Next

        If Not (dove.LayerCollection.LayerVisible("Abaco")) Then Return

        dove.LayerCollection.LayerSelect("Abaco")

        ' h, k is the screen position of the top-left corner of the data columns, taken from the
        ' level's abaco_dx/abaco_dy in model units.
        Dim h As Single = pEdificio.Livelli(Livelli_LivelloCorrente()).abaco_dx * pEdificio.Scala + pEdificio.OxZ + pEdificio.Dx
        Dim k As Single = pEdificio.Livelli(Livelli_LivelloCorrente()).abaco_dy * pEdificio.Scala + pEdificio.OyZ + pEdificio.Dy

        Dim dx As Single
        Dim dy As Single
        Dim L As drawLinea
        Dim coloredisegno As Color = Color.Black

        'Dimensioni
        Dim w(4) As Single
        ' The column widths scale with Scala; with Scala = 10 they are 10, 50, 10, 10, 10.
        w(0) = 1 * pEdificio.Scala
        w(1) = 5 * pEdificio.Scala
        w(2) = 1 * pEdificio.Scala
        w(3) = 1 * pEdificio.Scala
        w(4) = 1 * pEdificio.Scala

        Dim el As Single, x As Single

        For i As Integer = 0 To 4
            x += w(i)
        Next

        'Linea orizzontale in alto e gruppo di 4 linee verticali
        Dim bianco As Single = 0.3 * pEdificio.Scala
        Dim bianco2 As Single = bianco * 0.7
        el = bianco

        ' x is the full table width: 9 * Scala for the columns plus el = 0.3 * Scala for the
        ' swatch strip left of h. With Scala = 10, x = 93 and the table spans h - 3 to h + 90.
        x += el

        dx = h - el
        dy = k

        L = New drawLinea(dx, dy, dx + x, dy, coloredisegno, 1, True, Drawing2D.DashStyle.Solid)
        dove.LayerCollection.SelectedLayer.AddNewShape(L)

        dx = h
        dy = dy + (bianco / 2)

        'Intestazione
        dx = dx + (w(0) / 2)
        ' Header texts are centred in their columns, and each step adds half the current width
        ' plus half the next one. With Scala = 10 the centres fall at h+5, h+35, h+65, h+75 and
        ' h+85, and all sit at k + bianco/2.
        Disegna_Abaco_Testo(dove, "Cod.", dx, dy, StringAlignment.Center, StringAlignment.Center)

        dx = dx + (w(0) / 2) + (w(1) / 2)
        Disegna_Abaco_Testo(dove, "Nome struttura", dx, dy, StringAlignment.Center, StringAlignment.Center)

        dx = dx + (w(1) / 2) + (w(2) / 2)
        Disegna_Abaco_Testo(dove, "U (W/m²K)", dx, dy, StringAlignment.Center, StringAlignment.Center)

        dx = dx + (w(2) / 2) + (w(3) / 2)
        Disegna_Abaco_Testo(dove, "S (cm)", dx, dy, StringAlignment.Center, StringAlignment.Center)

        dx = dx + (w(3) / 2) + (w(4) / 2)
        Disegna_Abaco_Testo(dove, "LxH (cm)", dx, dy, StringAlignment.Center, StringAlignment.Center)

        dx = h
        dy = k + bianco

        'Intestazione dimensioni
        For i As Integer = 0 To 3
            ' These separators sit on the right edge of columns 0 to 3 and are one row (bianco)
            ' tall. The outer left and right edges are drawn later as full-height lines.
            dx = dx + w(i)

            L = New drawLinea(dx, dy, dx, dy - bianco, coloredisegno, 1, True, Drawing2D.DashStyle.Solid)
            dove.LayerCollection.SelectedLayer.AddNewShape(L)
            L.Passive = True
        Next

        dx = h
        ' This vertical line at h separates the swatch strip from the code column.
        L = New drawLinea(dx, dy, dx, dy - bianco, coloredisegno, 1, True, Drawing2D.DashStyle.Solid)
        dove.LayerCollection.SelectedLayer.AddNewShape(L)
        L.Passive = True

        dx = h - el
        L = New drawLinea(dx, dy, dx + x, dy, coloredisegno, 1, True, Drawing2D.DashStyle.Solid)
        dove.LayerCollection.SelectedLayer.AddNewShape(L)
        L.Passive = True

        dx = h
        dy = k + bianco

        Dim stringa As String
        Dim etichetta As String
        Dim b As drawBottone

        For Each valori In tabella

            ' Each row is bianco tall. Text is centred half a row down, and then dy moves to the
            ' row bottom, where the separators and the bottom rule are drawn.
            dy = dy + bianco / 2

            dx = h
            For i As Integer = 0 To 4

                ' Choose is 1-based, so column i takes Item(i+1) of the tuple.
                etichetta = Choose(i + 1, valori.Item1, valori.Item2, valori.Item3, valori.Item4, valori.Item5)
                stringa = etichetta

                ' The code and name columns start at the column's left edge, while the numeric
                ' columns end at its right edge (dx + w(i)).
                If i < 2 Then
                    'allinea a sinistra
                    Disegna_Abaco_Testo(dove, stringa, dx, dy, StringAlignment.Near, StringAlignment.Center)
                Else
                    'allinea a destra
                    Disegna_Abaco_Testo(dove, stringa, dx + w(i), dy, StringAlignment.Far, StringAlignment.Center)
                End If

                dx = dx + w(i)
            Next

            dx = h
            dy = dy + bianco / 2

            'Intestazione dimensioni
            For i As Integer = 0 To 3
                dx = dx + w(i)

                L = New drawLinea(dx, dy, dx, dy - bianco, coloredisegno, 1, True, Drawing2D.DashStyle.Solid)
                dove.LayerCollection.SelectedLayer.AddNewShape(L)
                L.Passive = True

            Next

            dx = h
            L = New drawLinea(dx, dy, dx, dy - bianco, coloredisegno, 1, True, Drawing2D.DashStyle.Solid)
            dove.LayerCollection.SelectedLayer.AddNewShape(L)
            L.Passive = True

            dx = h - el
            L = New drawLinea(dx, dy, dx + x, dy, coloredisegno, 1, True, Drawing2D.DashStyle.Solid)
            L.Passive = True
            dove.LayerCollection.SelectedLayer.AddNewShape(L)

            'Disegna il bottone del colore della struttura
            dx = h - el / 2
            ' The swatch is a square centred in the el strip at mid-row, with half-size bianco2/2
            ' = 0.105 * Scala, filled with the row colour Item6.
            b = New drawBottone
            b.DisegnaQuad(dx, dy - bianco / 2, bianco2 / 2, bianco2 / 2, 1.0, valori.Item6)
            b.Grafica = New Archivi.ElementiGrafici.Primitiva
            b.Grafica.BrushInterno = New SolidBrush(valori.Item6)
            b.Passive = True
            b.Id = "§"
            dove.LayerCollection.SelectedLayer.AddNewShape(b)

            dx = h
        Next

        'La verticale dell'intestazione diventa + alta
        Dim alfa As Single = Math.Abs(k - dy)

        ' alfa is the total table height from k to the last row bottom. The two outer verticals
        ' run from k to dy to close the frame. With an empty tabella, dy stays at k + bianco, so
        ' only the header is framed.
        dx = h - el
        L = New drawLinea(dx, k, dx, dy, coloredisegno, 1, True, Drawing2D.DashStyle.Solid)
        dove.LayerCollection.SelectedLayer.AddNewShape(L)
        L.Passive = True

        dx = dx + x
        L = New drawLinea(dx, k, dx, dy, coloredisegno, 1, True, Drawing2D.DashStyle.Solid)
        dove.LayerCollection.SelectedLayer.AddNewShape(L)
        L.Passive = True

        dx = h - el
        L = New drawLinea(dx, dy, dx + x, dy, coloredisegno, 1, True, Drawing2D.DashStyle.Solid)
        dove.LayerCollection.SelectedLayer.AddNewShape(L)
        L.Passive = True

        Dim hlayer As New Dictionary(Of String, Boolean)

        ' Maps each building layer name to its Bloccato flag; this map is read below for the
        ' "Abaco" layer.
        For i As Integer = 0 To pEdificio.Layers.Count - 1
            hlayer.Add(pEdificio.Layers(i).Nome, pEdificio.Layers(i).Bloccato)
        Next

        b = New drawBottone
        b.Grafica = New Archivi.ElementiGrafici.Primitiva

        ' This invisible-style button is centred on the table, with half-width x/2 and half-height
        ' alfa/2, so it covers the whole abaco and lets it be picked as one shape.
        b.Disegna2(h - el + x / 2, k + (alfa / 2), x / 2, alfa / 2, 1.0!, "", coloredisegno, True)
        b.Id = "T"
        ' The cover button can be interacted with only when the "Abaco" filter is active and that
        ' layer is not locked; otherwise it is passive.
        b.Passive = IIf(Filtro_Attivo("Abaco") AndAlso hlayer("Abaco") = False, False, True)
        dove.LayerCollection.SelectedLayer.AddNewShape(b)

    End Sub

    Private Sub Disegna_Abaco_Testo(ByVal dove As Designer2D, ByVal stringa As String, ByVal ox As Single, ByVal oy As Single, ByVal allineaH As StringAlignment, ByVal allineaV As StringAlignment)

        Dim T As drawTesto = New drawTesto

        T.Colore = Color.Black
        ' The text is padded with one leading and three trailing spaces, which keeps near- and
        ' far-aligned texts off the column borders. The font is sized by Scala.
        T.CreaFontScala(ox, oy, " " & stringa & "   ", allineaH, allineaV, pEdificio.Scala, 0)
        dove.LayerCollection.SelectedLayer.AddNewShape(T)

    End Sub


    ''' <summary>
    ''' Draws a polar sun chart: the outer horizon circle, azimuth spokes and labels, altitude
    ''' rings, seven sun paths and the hour lines joining them, plus two drag handles. Everything is
    ''' rotated by AngoloOrientamento.
    ''' </summary>
    Private Sub Disegna_SunChart(ByVal dove As Designer2D)

        ' The chart is skipped when its setting is off or when the site latitude is zero.
        If (pEdificio.My_Settings_SunChart = False OrElse (progettoCorrente.istanzaComune.Latitudine_sessagesimale = 0)) Then Return
        On Error Resume Next

        Dim sole As New Archivi.Solare.clSole(progettoCorrente.istanzaComune.Latitudine_sessagesimale)

        Dim ox As Single
        Dim oy As Single
        Dim xp As Single, yp As Single, angolo As Single
        Dim angolo_s As Single
        Dim raggio As Single
        Dim prima As Boolean

        ' pi holds about 180/π, and pi * PI_GRECO is about 90. The outer radius cx * raggio *
        ' PI_GRECO therefore equals cx * SunChart_R * 90, on the same scale as the altitude rings
        ' at cx * a * SunChart_R.
        Dim pi As Single = 57.295781
        Dim PI_GRECO As Single = Math.PI / 2

        Dim Mese(6) As Integer
        Dim ColoreMese(6) As Color

        Dim pendenza As Single
        Dim L As drawLinea

        Dim cx As Single, cy As Single

        'Ingrandisce o rimpicciolisce lo sun chart
        cx = pEdificio.Scala / 2
        ' cx and cy are both Scala/2. With Scala = 2 and SunChart_R = 1, the outer circle has
        ' radius 90 and the ring for a = 10 has radius 10.
        cy = pEdificio.Scala / 2

        ' A zero size is replaced by 1 and stored back on the building.
        If (pEdificio.SunChart_R = 0) Then pEdificio.SunChart_R = 1
        raggio = pi * pEdificio.SunChart_R

        'Posiziona il diagramma al centro dell'ingombro la prima volta
        Dim ingombro As RectangleF
        ' The chart is placed at the centre of the drawing extent only the first time, and only
        ' when the level has structures. After that, SunChart_Fatto keeps the stored (possibly
        ' user-moved) position.
        If pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count > 0 AndAlso Not pEdificio.SunChart_Fatto Then
            ingombro = Zoom_GetIngombro()
            pEdificio.SunChart_x = (ingombro.Left + ingombro.Right) / 2
            pEdificio.SunChart_y = (ingombro.Top + ingombro.Bottom) / 2
            pEdificio.SunChart_Fatto = True
        End If

        ox = pEdificio.SunChart_x * pEdificio.Scala + pEdificio.OxZ + pEdificio.Dx
        oy = pEdificio.SunChart_y * pEdificio.Scala + pEdificio.OyZ + pEdificio.Dy

        ' Each value is passed as the first argument of sole.Alfa and sole.Beta, giving one path
        ' per index. Indices 0 and 5 get their own colours, and the rest use tint.
        Mese(0) = 16
        Mese(1) = 47
        Mese(2) = 75  'Anche equinozio primaverile
        Mese(3) = 106
        Mese(4) = 136
        Mese(5) = 167 'Anche solstizio d'estate , equinozio autunnale e solstizio d'inverno
        Mese(6) = 350

        Dim tint As Color = Color.FromArgb(230, 230, 230)

        ColoreMese(0) = Color.FromArgb(245, 148, 17)
        ColoreMese(1) = tint
        ColoreMese(2) = tint
        ColoreMese(3) = tint
        ColoreMese(4) = tint
        ColoreMese(5) = Color.FromArgb(141, 136, 176)
        ColoreMese(6) = tint

        Dim dA As Single

        'Disegna il cerchio esterno
        For i As Single = 0 To 2 * Math.PI + 0.1 Step Math.PI / 24

            ' The outer circle is drawn as chords every π/24. Each chord joins the current point
            ' to the previous angle angolo_s, which starts at 0, and the +0.1 slack lets the loop
            ' reach the closing chord.
            dA = i
            dA = dA - (ClGlobal.edificio.AngoloOrientamento * Math.PI / 180)

            L = New drawLinea(ox + cx * raggio * PI_GRECO * Math.Cos(dA), oy + cx * raggio * PI_GRECO * Math.Sin(dA), ox + cx * raggio * PI_GRECO * Math.Cos(angolo_s), oy + cx * raggio * PI_GRECO * Math.Sin(angolo_s), tint, 1, True, Drawing2D.DashStyle.Solid)
            L.Passive = True
            angolo_s = dA
            dove.LayerCollection.SelectedLayer.AddNewShape(L)

        Next

        ' ore1 tracks the compass bearing that picks the cardinal letters, while ore2 is the
        ' azimuth number printed at each spoke.
        Dim ore1 As Integer = 90
        Dim ore2 As Integer = -90


        'Disegna gli angoli azimutali
        Dim ngradi As Integer = 15 'Ogni quanto disegnare le linee partendo dal nord
        Dim passo2 As Single = ngradi * Math.PI / 180
        Dim orientamento As Single = ClGlobal.edificio.AngoloOrientamento * Math.PI / 180

        Dim c As Single, d As Single
        Dim nx As Single, ny As Single, angolobase As Single

        Dim odz As Single

        Dim t As drawTesto = New drawTesto

        ' Steps every 15°. angolobase is the rotated direction shared by the spoke, the number and
        ' the letter.
        For i As Single = 0 To 2 * Math.PI + 0.001 Step passo2
            angolobase = i
            angolobase = angolobase - orientamento

            c = Math.Cos(angolobase)
            d = Math.Sin(angolobase)

            ' Dotted spokes are drawn only at the four cardinal bearings, from 10 units off the
            ' centre out to the outer circle.
            If ore1 = 90 Or ore1 = 180 Or ore1 = 270 Or ore1 = 0 Then
                L = New drawLinea(ox + (10) * c, oy + (10) * d, ox + cx * raggio * PI_GRECO * c, oy + cx * raggio * PI_GRECO * d, tint, 1, True, Drawing2D.DashStyle.Dot)
                L.Passive = True
                dove.LayerCollection.SelectedLayer.AddNewShape(L)
            End If

            ' raggio is enlarged by 1.5% only to place the labels just outside the circle, and is
            ' restored from odz, so raggiolimite below uses the unenlarged radius.
            odz = raggio

            raggio = raggio * 1.015
            Dim stringa As String = ore2.ToString("N0")

            angolo = angolobase * 180 / Math.PI

            nx = ox + cx * raggio * PI_GRECO * c
            ny = oy + cx * raggio * PI_GRECO * d

            'Durante la scalatura fare in modo che l'angolo rimanga sempre uguale (stessi gradi)
            t = New drawTesto
            t.Crea(nx, ny, stringa, StringAlignment.Near, StringAlignment.Center, angolo)
            dove.LayerCollection.SelectedLayer.AddNewShape(t)

            'Disegna i quattro punti cardinali
            t = New drawTesto
            ' Letters sit 25 units beyond the number. A text object is built on every step but is
            ' added to the layer only at cardinal bearings.
            nx = ox + (cx * raggio * PI_GRECO + 25) * c
            ny = oy + (cx * raggio * PI_GRECO + 25) * d
            If ore1 = 0 Then t.Crea(nx, ny, "N", StringAlignment.Near, StringAlignment.Center, angolo)
            If ore1 = 180 Then t.Crea(nx, ny, "S", StringAlignment.Near, StringAlignment.Center, angolo)

            If ore1 = 90 Then t.Crea(nx, ny, "E", StringAlignment.Near, StringAlignment.Center, angolo)
            If ore1 = 270 Then t.Crea(nx, ny, "O", StringAlignment.Near, StringAlignment.Center, angolo)

            raggio = odz

            If ore1 = 90 Or ore1 = 180 Or ore1 = 270 Or ore1 = 0 Then dove.LayerCollection.SelectedLayer.AddNewShape(t)

            ' The printed sequence runs -90, -75, ..., 165, 180, then -165, so 180 appears once
            ' and -180 never does.
            If ore2 = 180 Then ore2 = -180 'Non vogliamo -180 nell'ultima ora
            ore2 += ngradi

            ore1 += ngradi
            ' Starting at 90 and adding 15 each step, ore1 reaches 360 after 18 steps and wraps to
            ' 0, which places "N" there.
            If ore1 >= 360 Then ore1 = 0

        Next

        'Disegna la scala
        Dim c2 As Single

        'Linee che costituiscono gli angoli altimetrici
        c2 = 5 * Math.PI / 180
        Dim a1 As Single
        Dim a As Single

        a = 10 '10°

        ' Rings are drawn for a = 10 to 80 at radius cx * a * SunChart_R, and ring a is labelled
        ' 90 - a. The label sits on the ring along the rotated up direction and is turned by
        ' -AngoloOrientamento.
        While a <= 89
            t = New drawTesto
            a1 = cx * (a) * Me.pEdificio.SunChart_R

            nx = ox - a1 * Math.Sin(orientamento)
            ny = oy - a1 * Math.Cos(orientamento)

            t.Crea(nx, ny, (90 - a).ToString("0"), StringAlignment.Near, StringAlignment.Far, -ClGlobal.edificio.AngoloOrientamento)

            dove.LayerCollection.SelectedLayer.AddNewShape(t)

            'Disegna le linee
            For i As Single = 0 To 2 * Math.PI Step c2
                angolobase = i

                angolobase = angolobase - orientamento

                L = New drawLinea(ox + (a1 * Math.Cos(angolobase)), oy + (a1 * Math.Sin(angolobase)), ox + (a1 * Math.Cos(angolobase + c2)), oy + (a1 * Math.Sin(angolobase + c2)), tint, 1, True, Drawing2D.DashStyle.Dot)
                L.Passive = True
                dove.LayerCollection.SelectedLayer.AddNewShape(L)

            Next

            a += 10

        End While

        'Percorsi del sole nei mesi
        Dim raggiolimite As Single = PI_GRECO * raggio * cx
        ' cerchio has the same radius as the outer circle and is used to clip path and hour
        ' segments that leave the chart.
        Dim cerchio As New WW.Math.Geometry.Circle2D(ox, oy, raggiolimite)

        Dim a2 As Single
        Dim grosso As Single

        For j As Integer = 0 To 6

            ' Paths 0 and 5 are drawn two units thick; the others are one unit thick.
            If j = 0 OrElse j = 5 Then
                grosso = 2
            Else
                grosso = 1
            End If

            prima = True
            ' Samples hours 3 to 21 in quarter-hour steps. Each point is polar: the angle is Alfa
            ' + π/2 minus the orientation, and the radius is (π/2 - Beta) * raggio * cy.
            For i As Single = 3 To 21 Step 0.25

                a2 = sole.Alfa(Mese(j), i) + PI_GRECO

                'Ruota il sunchart
                a2 = a2 - orientamento

                a1 = PI_GRECO - sole.Beta(Mese(j), i)
                a1 *= raggio * cy

                ' When the radius changes sign between two samples, pendenza (the slope of radius
                ' against angle) is used to move the negative endpoint along that straight line to
                ' radius 0.
                If prima = False Then
                    pendenza = (a1 - a) / (a2 - c)
                    If a < 0 And a1 > 0 Then
                        c = c - (a / pendenza)
                        a = 0
                    ElseIf a > 0 And a1 < 0 Then
                        a2 = a2 - (a1 / pendenza)
                        a1 = 0
                    End If

                End If


                If prima = False Then
                    nx = ox + (a1 * Math.Cos(a2))
                    ny = oy + (a1 * Math.Sin(a2))

                    xp = ox + (a * Math.Cos(c))
                    yp = oy + (a * Math.Sin(c))

                    ' A segment with both ends outside the circle is dropped. With one end
                    ' outside, that end is replaced by the first intersection with cerchio.
                    If a1 >= raggiolimite And a >= raggiolimite Then
                        'Non disegnare nulla
                    ElseIf a1 >= raggiolimite Or a >= raggiolimite Then
                        'tronca il segmento

                        Dim segmento As New WW.Math.Geometry.Segment2D(nx, ny, xp, yp)
                        Dim res() As WW.Math.Point2D

                        res = cerchio.GetIntersections(segmento)
                        If res IsNot Nothing AndAlso res.Length > 0 Then
                            If a1 >= raggiolimite Then
                                nx = res(0).X
                                ny = res(0).Y
                            Else
                                xp = res(0).X
                                yp = res(0).Y
                            End If

                            L = New drawLinea(nx, ny, xp, yp, ColoreMese(j), grosso, True, Drawing2D.DashStyle.Solid)
                            L.Passive = True
                            dove.LayerCollection.SelectedLayer.AddNewShape(L)
                        End If
                    Else
                        L = New drawLinea(nx, ny, xp, yp, ColoreMese(j), grosso, True, Drawing2D.DashStyle.Solid)
                        L.Passive = True

                        dove.LayerCollection.SelectedLayer.AddNewShape(L)
                    End If
                End If

                ' The current point becomes the previous one (angle c, radius a) for the next
                ' segment.
                c = a2
                a = a1
                prima = False

            Next

        Next

        'Ore
        Dim gradoore As Single
        Dim a_temp As Single, a1_temp As Single
        ' For each whole hour from 5 to 19, joins the points of the seven paths at that hour.
        For gradoore = 5 To 19

            Dim primox As Single, primoy As Single

            prima = True
            For j As Integer = 0 To 6

                ' At the last path, the previous point is replaced by the one saved from path 0,
                ' so the final segment joins path 6 to path 0 instead of to path 5.
                If (j = 6) Then
                    c = a_temp
                    a = a1_temp
                End If

                a2 = sole.Alfa(Mese(j), gradoore) + PI_GRECO

                'Ruota il sunchart
                a2 = a2 - orientamento

                a1 = PI_GRECO - sole.Beta(Mese(j), gradoore)
                a1 = a1 * raggio * cy

                If prima = False Then
                    pendenza = (a1 - a) / (a2 - c)
                    If a < 0 And a1 > 0 Then
                        c = c - (a / pendenza)
                        a = 0
                    ElseIf a > 0 And a1 < 0 Then
                        a2 = a2 - (a1 / pendenza)
                        a1 = 0
                    End If

                End If

                nx = ox + (a1 * Math.Cos(a2))
                ny = oy + (a1 * Math.Sin(a2))

                xp = ox + (a * Math.Cos(c))
                yp = oy + (a * Math.Sin(c))

                ' On the first path of an hour, the point is only remembered. Clipping then
                ' follows the same rules as for the paths.
                If (a1 >= raggiolimite And a >= raggiolimite) Or prima Then
                    'Non disegnare nulla
                ElseIf (a1 >= raggiolimite Or a >= raggiolimite Or prima) Then
                    'tronca il segmento

                    Dim segmento As New WW.Math.Geometry.Segment2D(nx, ny, xp, yp)
                    Dim res() As WW.Math.Point2D

                    res = cerchio.GetIntersections(segmento)
                    If res.Length > 0 Then
                        If (a1 >= raggiolimite) Then
                            nx = res(0).X
                            ny = res(0).Y
                        Else
                            xp = res(0).X
                            yp = res(0).Y
                        End If

                        L = New drawLinea(nx, ny, xp, yp, tint, 1, True, Drawing2D.DashStyle.Solid)
                        L.Passive = True
                        dove.LayerCollection.SelectedLayer.AddNewShape(L)
                    End If

                    ' primox, primoy keep the current path's endpoint of the last drawn segment;
                    ' the hour label is placed there.
                    primox = nx : primoy = ny

                Else
                    L = New drawLinea(nx, ny, xp, yp, tint, 1, True, Drawing2D.DashStyle.Solid)
                    L.Passive = True

                    dove.LayerCollection.SelectedLayer.AddNewShape(L)
                    primox = nx : primoy = ny
                End If

                c = a2
                a = a1
                prima = False


                If (j = 0) Then
                    a_temp = c
                    a1_temp = a
                End If

                ' The label is written at path 5 as "h " & (24 - gradoore): 5 gives "h 19", 12
                ' gives "h 12" and 19 gives "h 5". It is aligned near below 12, far above 12 and
                ' centred at 12.
                If (j = 5) Then
                    'Disegna le ore
                    t = New drawTesto

                    If gradoore = 12 Then
                        t.Crea(primox, primoy, "h " & (24 - gradoore), StringAlignment.Center, StringAlignment.Far, 0)
                    ElseIf gradoore < 12 Then
                        t.Crea(primox, primoy, "h " & (24 - gradoore), StringAlignment.Near, StringAlignment.Far, 0)
                    Else
                        t.Crea(primox, primoy, "h " & (24 - gradoore), StringAlignment.Far, StringAlignment.Far, 0)
                    End If

                    dove.LayerCollection.SelectedLayer.AddNewShape(t)
                    t.Snappabile = False
                    t.Passive = True

                End If


            Next

        Next

        'Disegniamo la roba dell'origine
        grosso = cx * 10 * Me.pEdificio.SunChart_R / 5
        ' The centre handle moves the chart and has size cx * 10 * R / 5 = Scala * SunChart_R. The
        ' second handle sits one outer radius away in y and moves only in y; its tooltip ties it
        ' to the chart size.
        Dim o As drawOrigine
        o = New drawOrigine(ox, oy, grosso, Color.Silver, D2DPoint.DrawStyleEnum.Full, "é")
        o.ToolTipText = "Clicca e trascina per spostare l'origine del diagramma solare"

        dove.LayerCollection.SelectedLayer.AddNewShape(o)

        o = New drawOrigine(ox, oy + (raggio * cx * PI_GRECO), 12, 12, Color.RoyalBlue, 1, "ì")
        o.TraslaSoloInY = True

        o.ToolTipText = "Clicca e trascina per modificare la dimensione del diagramma solare"
        dove.LayerCollection.SelectedLayer.AddNewShape(o)


    End Sub


End Class

End Namespace
