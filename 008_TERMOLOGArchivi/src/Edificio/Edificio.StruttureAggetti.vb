' Places a building's structures in 3D, derives horizontal shading overhangs from them and
' collects plan point clouds for each level. A level's base elevation is either its own Quota
' (QuoteLibere) or the sum of hPav + hNetta of the levels below it. GetHPartizioniVerticali
' supplies wall heights to GetPuntoMedioStruttura. CalcolaAggettiOrizzontali uses that method and
' GetPuntoCoperturaAtXY to measure the vertical gap and angle between a shaded structure and each
' overhang above it, then records the widest one as an automatic Aggetto. GetNuvolaPuntiEdificio
' fills a Livello's Nuvola, NuvolaPerSerramenti and ListaPoligoni. Most methods start with On
' Error Resume Next, so a failing statement is skipped and execution continues.
Imports System.Xml.Serialization


Imports TERMOLOG.Archivi.ElementiGrafici
Imports LOGICAL.ArchivioBase
Imports TERMOLOG.WordProcessor
Imports LOGICAL.ControlliBase
Imports System.Web
Imports Jayrock.Json
Imports Newtonsoft.Json
Imports WW.Math
Imports WW.Math.Geometry

Namespace Edificio

    Partial Public Class Edificio
        Implements IXmlSerializable, ICloneable

        ''' <summary>
        ''' Calcola l'altezza delle partizioni verticali. Più analiticamente
        ''' </summary>
        ''' <param name="piano"></param>
        ''' <returns></returns>
        ''' <remarks>In caso di due livelli si fa riferimento ad uno dei due livelli altrimenti si tiene conto di tutta la muratura</remarks>
        Private Function GetHPartizioniVerticali(ByVal piano As Integer, Optional ByRef staccatidi As Single = 0) As Single
            ' Errors are suppressed here: a statement that fails is skipped and execution goes on
            ' with the next one.
            On Error Resume Next
            Dim phv As Single
            Dim pH1 As Single
            Dim mHPartizione As Single

            ' pH1 divides the ceiling thickness hSof and phv divides the floor thickness hPav.
            ' Each is 2 when that slab's dispersion side is beyond ZNR in Livello.E_DOVE_DISPERDO
            ' and 1 otherwise, so such a slab adds only half its thickness.
            If Livelli(piano).SofDove > Livello.E_DOVE_DISPERDO.ZNR Then
                pH1 = 2

            Else
                pH1 = 1
            End If

            If Livelli(piano).PavDove > Livello.E_DOVE_DISPERDO.ZNR Then
                phv = 2
            Else
                phv = 1
            End If

            ' staccatidi is reset before the AlNetto early return, so a net-height result always
            ' reports a zero floor share.
            staccatidi = 0

            ' With AlNetto only the net height counts and both slabs are ignored.
            If AlNetto Then
                Return Livelli(piano).hNetta
            End If

            ' With several levels, the first applies phv to the floor and always halves the
            ' ceiling, the last halves the floor and applies pH1 to the ceiling, and the middle
            ' levels halve both. A single level applies both divisors. Example for a single level
            ' with hNetta 2.7, hPav 0.3, hSof 0.3 and both sides beyond ZNR: 2.7 + 0.15 + 0.15 =
            ' 3.0, with staccatidi 0.15. With both divisors at 1 the result is 3.3 and staccatidi
            ' is 0.3.
            If Livelli.Count > 1 Then
                If piano = 0 Then  'Primo piano

                    'Relativa alle strutture di Pavimento è presa per intero dal Primo piano (
                    mHPartizione = Livelli(piano).hNetta + (Livelli(piano).hPav / phv) + (Livelli(piano).hSof / 2)
                    staccatidi = (Livelli(piano).hPav / phv)
                Else
                    If piano = Livelli.Count - 1 Then 'Ultimo Piano
                        mHPartizione = Livelli(piano).hNetta + (Livelli(piano).hPav / 2) + (Livelli(piano).hSof / pH1)
                        staccatidi = (Livelli(piano).hPav / 2)
                    Else
                        mHPartizione = Livelli(piano).hNetta + (Livelli(piano).hPav / 2) + (Livelli(piano).hSof / 2)
                        staccatidi = (Livelli(piano).hPav / 2)
                    End If

                End If
            Else
                mHPartizione = Livelli(piano).hNetta + (Livelli(piano).hPav / phv) + (Livelli(piano).hSof / pH1)
                staccatidi = (Livelli(piano).hPav / phv)
            End If
            Return mHPartizione

        End Function

        ''' <summary>
        ''' Linear search over the levels in order; it returns the first structure whose GUID
        ''' matches and sets livello to its level index. When nothing matches, livello is 0, the
        ''' same as a hit on the first level, so callers must test the result for Nothing rather
        ''' than relying on livello.
        ''' </summary>
        Public Function GetStruttura(ByVal guid As String, Optional ByRef livello As Integer = 0) As ElementiGrafici.Struttura
            On Error Resume Next
            For I As Integer = 0 To Livelli.Count - 1
                For mi As Integer = 0 To Livelli(I).Strutture.Count - 1
                    If Livelli(I).Strutture(mi).GUID = guid Then
                        livello = I
                        Return Livelli(I).Strutture(mi)
                    End If
                Next
            Next
            livello = 0
            Return Nothing
        End Function

        ''' <summary>
        ''' Gathers every structure of the given Tipo from all levels, lowest level first and in
        ''' each level's list order. The list is empty, not Nothing, when none match.
        ''' </summary>
        Public Function GetStrutture(ByVal tipo As Struttura.E_TIPO_OGGETTO_DISPERSIONI) As List(Of ElementiGrafici.Struttura)
            On Error Resume Next
            GetStrutture = New List(Of ElementiGrafici.Struttura)
            For I As Integer = 0 To Livelli.Count - 1
                For mi As Integer = 0 To Livelli(I).Strutture.Count - 1
                    If Livelli(I).Strutture(mi).Tipo = tipo Then
                        GetStrutture.Add(Livelli(I).Strutture(mi))
                    End If
                Next
            Next
        End Function

        ''' <summary>
        ''' Returns the 3D midpoint of stru on level livellostruttura, sets hmax to its height and
        ''' sets pTop to a point above it by half the structure's extent for that type. A structure
        ''' with a non-empty IFC polygon returns getPuntoMedioIFC at once, leaving hmax at 0 and
        ''' pTop unset.
        ''' </summary>
        Public Function GetPuntoMedioStruttura(ByVal stru As Struttura, ByRef hmax As Single, ByVal livellostruttura As Integer, Optional ByRef pTop As Point3D = Nothing) As Point3D
            On Error Resume Next
            hmax = 0
            Dim id As Single
            If stru.Grafica.PoligonoIFC IsNot Nothing Then
                If stru.Grafica.PoligonoIFC.Count > 0 Then
                    Return stru.Grafica.getPuntoMedioIFC
                End If
            End If
            Dim ds As Single
            Dim pt As Point3D
            Dim staccato As Single
            ' id is the base elevation of level I: its own Quota when QuoteLibere, otherwise the
            ' running sum of hPav + hNetta of the levels below, added at the end of each pass.
            ' Example with every level at hPav 0.3 and hNetta 2.7: level 0 is at 0 and level 2 at
            ' 6.0.
            For I As Integer = 0 To Livelli.Count - 1
                If QuoteLibere Then
                    id = Livelli(I).Quota
                End If

                If livellostruttura = I Then
                    Select Case stru.Tipo
                        ' A horizontal overhang sits at the top of its level (base + hNetta +
                        ' hPav) lowered by stru.Altezza, at the plan centroid. For example, base
                        ' 3.0, hNetta 2.7, hPav 0.3 and Altezza 0.2 give 5.8. pTop equals the
                        ' midpoint here.
                        Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE
                            'estraco l'altezza massima del solaio in cui è contenuto
                            'e successivamente calcolo il punto medio X,Y
                            hmax = id + (Livelli(I).hNetta + Livelli(I).hPav) - stru.Altezza
                            GetPuntoMedioStruttura = New Point3D(stru.Grafica.GetPoligono().GetCentroid.Value.X, stru.Grafica.GetPoligono().GetCentroid.Value.Y, hmax)

                            pTop = New Point3D(stru.Grafica.GetPoligono().GetCentroid.Value.X, stru.Grafica.GetPoligono().GetCentroid.Value.Y, hmax)

                            ds = stru.Spessore / 2
                            Exit Function
                        ' Openings are centred vertically at HDaTerra plus half of H above the
                        ' level base, with pTop at the top edge. Example with H 1.4, HDaTerra 0.9
                        ' and base 0: the midpoint is at 1.6 and pTop at 2.3.
                        Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA, Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA
                            ds = stru.H / 2
                            hmax = id + stru.HDaTerra + ds
                            GetPuntoMedioStruttura = New Point3D(stru.PuntoMedio.X, stru.PuntoMedio.Y, hmax)

                            pTop = New Point3D(stru.PuntoMedio.X, stru.PuntoMedio.Y, hmax + ds)
                            Exit Function
                        Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE, Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA

                            ' The wall starts above the level base by the part of hPav that
                            ' GetHPartizioniVerticali did not count (hPav - staccato). For
                            ' example, hPav 0.3 with staccato 0.15 raises it by 0.15.
                            Dim hPartizioni = GetHPartizioniVerticali(I, staccato)
                            Dim hStaccato = Livelli(I).hPav - staccato
                            id += hStaccato
                            hmax = id

                            ' The midpoint lies halfway between HSotto and the wall top. The top
                            ' is the partition height when DimensioniAuto is set, otherwise the
                            ' lower of H1 and H2. Example with hPartizioni 3.0 and HSotto 0.5: 0.5
                            ' + 1.25 = 1.75 above the raised base, with ds 1.5.
                            If stru.DimensioniAuto Then
                                'hmax la devo determinare
                                'Quota Start + hstaccato
                                Dim hPiano As Single = stru.HSotto + (hPartizioni - stru.HSotto) / 2
                                'il punto medio è a metà

                                hmax = hmax + hPiano
                                ds = hPartizioni / 2
                            Else
                                'Quota Start + hstaccato
                                Dim hPiano As Single = stru.HSotto + (Math.Min(stru.H1, stru.H2) - stru.HSotto) / 2
                                'il punto medio è a metà

                                hmax = hmax + hPiano
                                ds = Math.Min(stru.H1, stru.H2) / 2
                            End If

                            ' The plan position is the midpoint of the first two graphic points,
                            ' Punti(0) and Punti(1).
                            GetPuntoMedioStruttura = New Point3D((stru.Grafica.Punti(0).X + stru.Grafica.Punti(1).X) / 2, (stru.Grafica.Punti(0).Y + stru.Grafica.Punti(1).Y) / 2, hmax)
                            pTop = New Point3D(GetPuntoMedioStruttura.X, GetPuntoMedioStruttura.Y, GetPuntoMedioStruttura.Z + ds)
                            Exit Function
                        ' Floors sit at the level base and ceilings at base + hNetta + hPav. With
                        ' ds 0, pTop coincides with the midpoint.
                        Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO
                            GetPuntoMedioStruttura = New Point3D(stru.Grafica.GetPoligono().GetCentroid.Value.X, stru.Grafica.GetPoligono().GetCentroid.Value.Y, id)
                            ds = 0
                            pTop = New Point3D(GetPuntoMedioStruttura.X, GetPuntoMedioStruttura.Y, GetPuntoMedioStruttura.Z + ds)
                            Exit Function
                        Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO
                            GetPuntoMedioStruttura = New Point3D(stru.Grafica.GetPoligono.GetCentroid.Value.X, stru.Grafica.GetPoligono().GetCentroid.Value.Y, id + Livelli(I).hNetta + Livelli(I).hPav)
                            ds = 0
                            pTop = New Point3D(GetPuntoMedioStruttura.X, GetPuntoMedioStruttura.Y, GetPuntoMedioStruttura.Z + ds)
                            Exit Function
                        ' For coverings, inclined overhangs and solar panels, the 3D polygon's
                        ' centroid Z is added to base + hNetta + hPav, so that Z is relative to
                        ' the level top.
                        Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA, Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_INCLINATO
                            pt = stru.Grafica.GetPoligono3D.GetCentroid.Value
                            GetPuntoMedioStruttura = New Point3D(pt.X, pt.Y, id + Livelli(I).hNetta + Livelli(I).hPav + pt.Z)
                            ds = 0
                            pTop = New Point3D(GetPuntoMedioStruttura.X, GetPuntoMedioStruttura.Y, GetPuntoMedioStruttura.Z + ds)
                            Exit Function
                        Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO, Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_TERMICO
                            pt = stru.Grafica.GetPoligono3D.GetCentroid.Value
                            GetPuntoMedioStruttura = New Point3D(pt.X, pt.Y, id + Livelli(I).hNetta + Livelli(I).hPav + pt.Z)
                            ds = 0
                            pTop = New Point3D(GetPuntoMedioStruttura.X, GetPuntoMedioStruttura.Y, GetPuntoMedioStruttura.Z + ds)
                            Exit Function
                    End Select
                End If

                If QuoteLibere = False Then
                    id += (Livelli(I).hPav + Livelli(I).hNetta)
                End If
            Next
        End Function

        ''' <summary>
        ''' Finds the height of stru's plane at plan point (x, y) by intersecting a vertical line
        ''' with stru.Grafica.GetPiano and adding the hit's Z to the level top. With relativo the
        ''' level base is dropped, giving hNetta + hPav + plane Z. A non-empty IFC polygon returns
        ''' getPuntoMedioIFC regardless of x and y.
        ''' </summary>
        Public Function GetPuntoCoperturaAtXY(ByVal stru As Struttura, ByVal livellostruttura As Integer, ByVal x As Single, ByVal y As Single, ByVal relativo As Boolean) As Point3D
            On Error Resume Next
            'Questa funzione mi restituisce il punto di copertura intersecato con la retta verticale passante x,y

            If stru.Grafica.PoligonoIFC IsNot Nothing Then
                If stru.Grafica.PoligonoIFC.Count > 0 Then
                    Return stru.Grafica.getPuntoMedioIFC
                End If
            End If

            Dim id As Single
            Dim pt As Point3D
            For I As Integer = 0 To Livelli.Count - 1
                If QuoteLibere Then
                    id = Livelli(I).Quota
                End If

                If livellostruttura = I Then

                    Dim puntocentrale = stru.Grafica.GetPoligono3D.GetCentroid.Value
                    Dim pl = stru.Grafica.GetPiano
                    ' A line through (x, y, 0) with direction (0, 0, 1).
                    Dim ln = New WW.Math.Geometry.Line3D(x, y, 0, 0, 0, 1)

                    Dim paux = pl.GetIntersection(ln).Value
                    ' Zeroing id affects only this level's result, because later levels never
                    ' match again.
                    If relativo Then
                        id = 0
                    End If
                    pt = New Point3D(x, y, id + Livelli(I).hNetta + Livelli(I).hPav + paux.Z)

                End If

                If QuoteLibere = False Then
                    id += (Livelli(I).hPav + Livelli(I).hNetta)
                End If
            Next
            ' pt keeps its default value when livellostruttura matches no level.
            Return pt
        End Function

        Function ToStringV(ByVal v As Point3D,
                           ByVal Optional f As String = "0.000") As String
            ' Each coordinate is formatted with f and passed through RSet at width 5. RSet pads
            ' shorter text on the left and cuts longer text to its first 5 characters. With
            ' "0.000", 1.5 gives "1.500" but 12.5 gives "12.50".
            Return "(" & RSet(v.X.ToString(f), 5) & " ; " & RSet(v.Y.ToString(f), 5) & " ; " & RSet(v.Z.ToString(f), 5) & ")"
        End Function

        Function ToStringV(ByVal v As Point2D,
                           ByVal Optional f As String = "0.000") As String
            ' The same layout for 2D points, with X and Y only.
            Return "(" & RSet(v.X.ToString(f), 5) & " ; " & RSet(v.Y.ToString(f), 5) & ")"
        End Function
        ''' <summary>
        ''' Looks at horizontal overhangs on livellomuro and every level above it, picks the one
        ''' that shades struDaOmbregg at the widest angle, and stores it as one automatic Aggetto in
        ''' Proprietà.GliAggetti. It returns False when the guards reject the structure, and True
        ''' otherwise, including when nothing was added.
        ''' </summary>
        Public Function CalcolaAggettiOrizzontali(ByVal struDaOmbregg As Struttura, ByVal nomelogger As String, ByVal livellomuro As Integer) As Boolean
            On Error Resume Next

            ' Only structures that accept overhangs, have a non-empty GUIDLocale and have a Verso
            ' of "esterno" (case-insensitive) go on. Any other structure returns False without
            ' touching GliAggetti.
            If struDaOmbregg Is Nothing OrElse struDaOmbregg.AccettaAggetto = False Then
                Return False
            End If

            'verifico se la struttura è soggetta ad ombreggiatura
            '----------------------------------------------------------------------------
            If struDaOmbregg.GUIDLocale = "" OrElse struDaOmbregg.Verso.ToLower <> "esterno" OrElse
               struDaOmbregg.Verso = "" Then
                Return False
            End If
            '----------------------------------------------------------------------------
            '----------------------------------------------------------------------------

            Dim ele As New Aggetto

            Dim s_angolo_sotto As Single = 0
            Dim struYOmbregg As Struttura = struDaOmbregg

            ' pm0 is the shaded structure's midpoint on its own level, and every hShed below is
            ' measured from it. The hmax and pTop outputs are discarded.
            Dim pm0 As Point3D = GetPuntoMedioStruttura(struYOmbregg, Nothing, livellomuro, Nothing)

            ' p, the plan projection of PuntoEsterno, is the point tested against each candidate's
            ' footprint.
            Dim p As New Point2D(struDaOmbregg.PuntoEsterno.X, struDaOmbregg.PuntoEsterno.Y)

            Dim mPolyStru As Polygon2D
            Dim l_finestra As Boolean

            Dim pm3 As Point3D
            Dim angolo_asta As Single
            Dim hShed As Single
            Dim angolo_sotto As Single
            Dim hs5_ As Single
            Dim deltaHDaTerra As Single
            'Eseguo il calcolo degli aggetti Orizzontali
            For livello = livellomuro To Livelli.Count - 1
                Dim strui As Struttura

                ' ListaAGGETTIH holds indices into the level's Strutture. A floor on the
                ' structure's own level is skipped, so only floors of upper levels can act as
                ' overhangs.
                For Each I As Integer In Livelli(livello).Strutture.ListaAGGETTIH
                    strui = Livelli(livello).Strutture(I)

                    If livello = livellomuro AndAlso strui.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO Then
                        Continue For
                    End If

                    Dim struEvidenziata As Struttura
                    Dim mPolyStruz As Polygon2D
                    l_finestra = False

                    ' When AggettiAutomatici_CopertureAggettanti is set and the candidate is this
                    ' window itself, the footprint comes from the mother wall's polygon. That wall
                    ' is found through DizionarioMURI2 by GUIDMadre and its polygon is trimmed by
                    ' 0.001. The test point becomes the window midpoint instead of its external
                    ' point.
                    If AggettiAutomatici_CopertureAggettanti AndAlso strui.GUID = struDaOmbregg.GUID AndAlso strui.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA Then
                        p = New Point2D(struDaOmbregg.PuntoMedio.X, struDaOmbregg.PuntoMedio.Y)

                        struEvidenziata = Livelli(livello).Strutture(Livelli(livello).Strutture.DizionarioMURI2(strui.GUIDMadre))
                        mPolyStru = struEvidenziata.Grafica.GetPoligonoTrimmato(0.001)

                        l_finestra = True
                        mPolyStruz = mPolyStru
                    Else
                        ' Otherwise the candidate's own polygon, grown by 0.01, is used for the
                        ' inside test. mPolyStru keeps the polygon from a separate GetPoligono
                        ' call, which is not grown.
                        mPolyStru = strui.Grafica.GetPoligono()

                        mPolyStruz = strui.Grafica.GetPoligono()

                        If mPolyStruz IsNot Nothing Then
                            mPolyStruz.Outset(0.01)
                        End If
                    End If


                    ' Only candidates whose footprint contains p are measured. IntersecaPoligono
                    ' gets a segment of length 1000 leaving the structure, along the mother wall's
                    ' outward versor in the window case. s_angolo_sotto, as it stands after the
                    ' call, is the horizontal leg of the shading angle.
                    If mPolyStruz IsNot Nothing AndAlso mPolyStruz.IsInside(p) Then
                        If l_finestra Then
                            ' In the window case p returns to the external point once containment
                            ' is settled, so later candidates are tested against the external
                            ' point.
                            p = New Point2D(struDaOmbregg.PuntoEsterno.X, struDaOmbregg.PuntoEsterno.Y)
                        End If
                        'Finestra
                        If l_finestra Then
                            strui.IntersecaPoligono(struDaOmbregg.SegmentoUscente(1000, struEvidenziata.VersoreEsterno), 0, s_angolo_sotto, mPolyStru, 0)
                        Else
                            strui.IntersecaPoligono(struDaOmbregg.SegmentoUscente(1000), 0, s_angolo_sotto, Nothing, deltaHDaTerra)
                        End If

                        ' hShed is the vertical rise from pm0 to the candidate's midpoint.
                        pm3 = GetPuntoMedioStruttura(strui, 0, livello)
                        'Altezza dello shed 18/06/2019
                        If strui.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA Then
                            'Prendo il punto sulla copertura avente stessa coord. XY del punto medio della struttura
                            Dim pfc As Point3D = GetPuntoCoperturaAtXY(strui, livello, pm0.X, pm0.Y, False)
                            ' For a covering, the height is read on its plane straight above pm0.
                            ' Subtracting the relative height minus (hNetta + hPav) removes the
                            ' plane's own Z from deltaHDaTerra. As a result hShed = level base +
                            ' hNetta + hPav + the earlier deltaHDaTerra - pm0.Z.
                            deltaHDaTerra -= (GetPuntoCoperturaAtXY(strui, livello, pm0.X, pm0.Y, True).Z - (Livelli(livello).hNetta + Livelli(livello).hPav))
                            hShed = pfc.Z + deltaHDaTerra - pm0.Z
                        Else
                            hShed = pm3.Z - pm0.Z
                        End If
                        ' hs5_ adds to hShed half the span from HSotto to the top of the shaded
                        ' wall. That top is the level's partition height when DimensioniAuto is
                        ' set, otherwise the average of H1 and H2.
                        If struDaOmbregg.DimensioniAuto Then
                            hs5_ = hShed + (GetHPartizioniVerticali(livellomuro) - struDaOmbregg.HSotto) / 2
                        Else
                            hs5_ = hShed + ((struDaOmbregg.H1 + struDaOmbregg.H2) / 2 - struDaOmbregg.HSotto) / 2
                        End If

                        ' In the window case half the candidate's H is added to hShed.
                        If l_finestra Then
                            hShed += strui.H / 2
                        End If
                        ' The angle is computed in degrees and rounded to a whole number through
                        ' ToString("0") and back. Example: s_angolo_sotto 0.5 and hShed 1.2 give
                        ' atan(0.4167) = 22.6°, stored as 23. Values of 1.0 and 1.0 give 45.
                        angolo_sotto = CDbl((Math.Atan(s_angolo_sotto / hShed) * 180 / Math.PI).ToString("0"))

                        ' ele is overwritten only when the angle beats angolo_asta, which starts
                        ' at 0, and hShed is positive. It therefore ends up describing the widest
                        ' angle, and angles of 0 or less or candidates not above pm0 are never
                        ' recorded.
                        If angolo_sotto > angolo_asta And hShed > 0 Then
                            angolo_asta = angolo_sotto
                            ele.tipo_Apporto = Aggetto.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                            ' The description uses Nome when Codice starts with "IG0", otherwise
                            ' Codice.
                            If strui.Codice.StartsWith("IG0") Then
                                ele.descrizione = strui.Nome
                            Else
                                ele.descrizione = strui.Codice
                            End If
                            ' For windows and doors, ele's fields come from the opening's H and
                            ' from the gap hShed - H/2. For other structures, b_2 is
                            ' s_angolo_sotto, a_2 is 0 and c_2 is hs5_.
                            If struDaOmbregg.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA OrElse struDaOmbregg.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA Then
                                ele.c_2 = struDaOmbregg.H
                                ' The mother wall is looked up on livellomuro when the window case
                                ' has not already set struEvidenziata.
                                If struEvidenziata Is Nothing Then
                                    If Livelli(livellomuro).Strutture.DizionarioMURI2.ContainsKey(struDaOmbregg.GUIDMadre) Then
                                        struEvidenziata = Livelli(livellomuro).Strutture(Livelli(livellomuro).Strutture.DizionarioMURI2(struDaOmbregg.GUIDMadre))
                                    End If
                                End If

                                'distanza dal punto iniziale(A da terra aggetto)
                                ele.a_2 = hShed - struDaOmbregg.H / 2
                                ' Outside the window case, a positive HSotto of the mother wall is
                                ' subtracted and the result is clamped at 0. For example, hShed
                                ' 1.5, H 1.2 and HSotto 0.3 give 0.9 - 0.3 = 0.6.
                                If l_finestra = False AndAlso struEvidenziata IsNot Nothing AndAlso struEvidenziata.HSotto > 0 Then
                                    ele.a_2 -= struEvidenziata.HSotto
                                    If ele.a_2 < 0 Then
                                        ele.a_2 = 0

                                    End If

                                End If
                                ' Finestra_Allineamento_UserInput is subtracted from
                                ' s_angolo_sotto only outside the window case.
                                If l_finestra Then
                                    ele.b_2 = s_angolo_sotto
                                Else
                                    '23102019
                                    ele.b_2 = s_angolo_sotto - struDaOmbregg.Finestra_Allineamento_UserInput
                                End If

                            Else
                                ele.b_2 = s_angolo_sotto
                                ele.a_2 = 0
                                ele.c_2 = hs5_
                            End If
                            ele.c_1 = angolo_asta
                            ' ele gets a fresh GUID each time it is overwritten by a wider
                            ' candidate.
                            ele.GUID = System.Guid.NewGuid.ToString
                        End If
                    End If
                Next
            Next

            'Elimino eventuali aggetti già aggiunti come automatici
            struDaOmbregg.Proprietà.GliAggetti.RemoveAll(Function(agg As ElementiGrafici.Aggetto) agg.Automatico AndAlso agg.tipo_Apporto = Aggetto.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE)

            'Aggiungo a livellomuro
            If angolo_asta <> 0 Then
                ' ele is marked Automatico so that the RemoveAll of a later call finds and
                ' replaces it. Manual aggetti and other apporto types survive that removal, so
                ' repeated calls do not accumulate automatic ones.
                ele.Automatico = True
                'Aggiungo ele agli aggetti della struttura
                struDaOmbregg.Proprietà.GliAggetti.Add(ele)
            End If



            ' True means only that the guards passed, not that an overhang was added.
            Return True
        End Function

        ''' <summary>
        ''' Builds the plan data for one level. Corners of outward-dispersing walls and vertical
        ''' overhangs go into Nuvola. The same corners plus rectangles around outward windows and
        ''' doors go into NuvolaPerSerramenti, and trimmed wall polygons go into ListaPoligoni.
        ''' </summary>
        Public Sub GetNuvolaPuntiEdificio(ByVal Livello As Integer)
            On Error Resume Next


            ' nuvolapunti takes each point at most once, checked with Contains before each add.
            Dim nuvolapunti As New List(Of Point2D)

            'Recupero la nuvola dei punti da tutte le strutture 
            'Può capitare di avere in lista punti duplicati
            'Questi devono essere esclusi prima dell'invio alla classe YMetodoToroV1

            Dim NuvolaSerramenti As New List(Of Point2D)
            Dim RectF2 As New List(Of Point2D)
            Dim listaYSerramenti As New List(Of Boolean)
            Dim listaIdStrutture As New List(Of String)
            Dim listaSegmentiStrutture As New List(Of Polygon2D)

            ' ReDim without Preserve recreates segmentiNuvola with one slot per level and drops
            ' its previous contents, whichever level is processed.
            ReDim segmentiNuvola(0 To Livelli.Count - 1)

            Dim s2 As WW.Math.Geometry.Polygon2D

            Dim P1 As Point2D
            Dim P2 As Point2D
            Dim P3 As Point2D
            Dim P4 As Point2D
            Dim dx, dy As Single
            Dim v1, v2 As Single

            Dim madre As Struttura
            Dim particina As Struttura
            Dim aggiungi_serramenti As Boolean
            Dim w1 As Single
            Dim w1l As Single

            ' The branches are checked in this order: outward-dispersing walls, other walls not
            ' internal to the zone, vertical overhangs, then outward windows and doors. Other
            ' types add nothing.
            For Each ele In Livelli(Livello).Strutture

                If ele.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE AndAlso ele.DisperdeVersoEsterno Then
                    If Not ele.GUIDLocale = "" Then
                        ele.GetVertex3(P1, P2, P3, P4)

                        ' particina is the structure named by the first GUID of the ";"-separated
                        ' GUIDLocale. Each of the four vertices from GetVertex3 is added with flag
                        ' False, unless it is already in the cloud or s1p.Contains reports it.
                        particina = Livelli(Livello).Strutture.Find(ele.GUIDLocale.Split(";")(0))

                        Dim s1p As Polygon2D = particina.Grafica.GetPoligono

                        'Recupero il muro padre (in modo da ottenere il versore e le dimensioni)
                        'Se l'origine della particina (s1p.Points(0)) è compreso nella retta del muro potrebbe essermi utile,altrimenti è da preferire il trapezio
                        aggiungi_serramenti = False
                        ' A structure without a polygon is skipped before any point or polygon is
                        ' recorded.
                        If s1p Is Nothing Then Continue For

                        If nuvolapunti.Contains(P1) = False AndAlso s1p.Contains(P1) = False Then
                            nuvolapunti.Add(P1)
                            listaYSerramenti.Add(False)
                            aggiungi_serramenti = True

                        End If
                        If nuvolapunti.Contains(P2) = False AndAlso s1p.Contains(P2) = False Then
                            nuvolapunti.Add(P2)
                            listaYSerramenti.Add(False)
                            aggiungi_serramenti = True
                        End If

                        If nuvolapunti.Contains(P3) = False AndAlso s1p.Contains(P3) = False Then
                            nuvolapunti.Add(P3)
                            listaYSerramenti.Add(False)
                            aggiungi_serramenti = True
                        End If

                        If nuvolapunti.Contains(P4) = False AndAlso s1p.Contains(P4) = False Then
                            nuvolapunti.Add(P4)
                            listaYSerramenti.Add(False)
                            aggiungi_serramenti = True

                        End If

                        ' The Codice|Nome label is recorded once per wall, and only when at least
                        ' one vertex was new.
                        If aggiungi_serramenti Then
                            listaIdStrutture.Add(ele.Codice + "|" + ele.Nome)
                        End If

                        ' The wall's trimmed polygon is kept even when all its vertices were
                        ' already present.
                        s2 = ele.Grafica.GetPoligonoTrimmato(0)
                        listaSegmentiStrutture.Add(s2)

                    End If

                Else
                    ' Walls that do not disperse outward and whose Verso is not "Locale interno
                    ' alla zona" add only their trimmed polygon, with no points.
                    If ele.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE AndAlso ele.Verso <> "Locale interno alla zona" AndAlso ele.DisperdeVersoEsterno = False Then
                        If Not ele.GUIDLocale = "" Then

                            ele.GetVertex3(P1, P2, P3, P4)

                            particina = Livelli(Livello).Strutture.Find(ele.GUIDLocale.Split(";")(0))
                            Dim s1p As Polygon2D = particina.Grafica.GetPoligono

                            If s1p Is Nothing Then Continue For

                            s2 = ele.Grafica.GetPoligonoTrimmato(0)
                            listaSegmentiStrutture.Add(s2)
                        End If


                    Else
                        ' Vertical overhang corners use the same duplicate check but no s1p
                        ' filter, and their flag is True.
                        If ele.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_VERTICALE Then
                            'Aggetto
                            ele.GetVertex3(P1, P2, P3, P4)
                            aggiungi_serramenti = False
                            If nuvolapunti.Contains(P1) = False Then
                                nuvolapunti.Add(P1)
                                listaYSerramenti.Add(True)
                                aggiungi_serramenti = True

                            End If
                            If nuvolapunti.Contains(P2) = False Then
                                nuvolapunti.Add(P2)
                                listaYSerramenti.Add(True)
                                aggiungi_serramenti = True

                            End If
                            If nuvolapunti.Contains(P3) = False Then
                                nuvolapunti.Add(P3)
                                listaYSerramenti.Add(True)
                                aggiungi_serramenti = True

                            End If
                            If nuvolapunti.Contains(P4) = False Then
                                nuvolapunti.Add(P4)
                                listaYSerramenti.Add(True)
                                aggiungi_serramenti = True

                            End If
                            If aggiungi_serramenti Then
                                listaIdStrutture.Add(ele.Codice + "|" + ele.Nome)
                            End If

                        Else
                            ' And binds tighter than Or, so this reads as (window and outward) or
                            ' (door and outward). madre is the wall holding the opening; without
                            ' it the opening is skipped.
                            If ele.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA And ele.DisperdeVersoEsterno Or
                              ele.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA And ele.DisperdeVersoEsterno Then
                                'Finestra
                                madre = Livelli(Livello).Strutture.GetStruttura(
                                            ele.GUIDMadre)
                                'IN 22 apporti Solari non ho una struttura associata
                                If madre Is Nothing Then
                                    Continue For
                                End If

                                v1 = madre.Versore_Dx
                                v2 = madre.Versore_Dy

                                Dim s1w As Polygon2D = ele.Grafica.GetPoligono

                                If s1w Is Nothing Then Continue For
                                ' pm is the centroid for polygons of four or more points. For
                                ' fewer points, halving the sum of the first two gives their
                                ' midpoint.
                                Dim pm As Point2D = s1w.GetCentroid.Value
                                'NUOVA MODIFICHE PER MURO UNDEFINED 18/05/2023

                                If s1w.Count >= 4 Then
                                    pm = s1w.GetCentroid.Value
                                Else
                                    pm = Point2D.Add(s1w(0), CType(s1w(1), Vector2D))
                                    pm.X = pm.X / 2
                                    pm.Y = pm.Y / 2
                                End If
                                'FINE MODIFICHE
                                w1 = ele.Lunghezza / 2
                                ' The rectangle is the opening's length by the mother wall's
                                ' thickness, centred on pm: ±w1 along the versor (v1, v2) and ±w1l
                                ' along its perpendicular (-v2, v1). Example with versor (1, 0),
                                ' Lunghezza 1.2, Spessore 0.3 and pm (5, 2): the corners are (5.6,
                                ' 2.15), (5.6, 1.85), (4.4, 1.85) and (4.4, 2.15).
                                w1l = madre.Spessore / 2
                                dx = v1 * w1 - v2 * w1l
                                dy = v2 * w1 + v1 * w1l
                                ' These corners go into RectF2 without the duplicate check used
                                ' for nuvolapunti.
                                RectF2.Add(Point2D.Add(pm, CType(New Point2D(dx, dy), Vector2D)))
                                listaYSerramenti.Add(False)


                                dx = v1 * w1 - v2 * -w1l
                                dy = v2 * w1 + v1 * -w1l
                                RectF2.Add(Point2D.Add(pm, CType(New Point2D(dx, dy), Vector2D)))
                                listaYSerramenti.Add(False)

                                dx = v1 * -w1 - v2 * -w1l
                                dy = v2 * -w1 + v1 * -w1l
                                RectF2.Add(Point2D.Add(pm, CType(New Point2D(dx, dy), Vector2D)))
                                listaYSerramenti.Add(False)

                                dx = v1 * -w1 - v2 * w1l
                                dy = v2 * -w1 + v1 * w1l
                                RectF2.Add(Point2D.Add(pm, CType(New Point2D(dx, dy), Vector2D)))
                                listaYSerramenti.Add(False)

                                listaIdStrutture.Add(ele.Codice + "|" + ele.Nome)
                            End If
                        End If
                    End If
                End If
            Next

            ' New lists replace the level's clouds. Nuvola gets the wall and overhang corners, and
            ' NuvolaPerSerramenti gets the same corners followed by the opening rectangles.
            Livelli(Livello).Nuvola = New List(Of Point2D)
            Livelli(Livello).Nuvola.AddRange(nuvolapunti.ToArray)


            Livelli(Livello).NuvolaPerSerramenti = New List(Of Point2D)
            Livelli(Livello).NuvolaPerSerramenti.AddRange(nuvolapunti.ToArray)
            Livelli(Livello).NuvolaPerSerramenti.AddRange(RectF2.ToArray)

            ' ListaPoligoni takes the list object itself, not a copy.
            Livelli(Livello).ListaPoligoni = listaSegmentiStrutture

        End Sub


    End Class

End Namespace
