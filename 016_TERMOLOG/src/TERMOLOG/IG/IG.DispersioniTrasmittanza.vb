' Refreshes the building model before heat-loss work. For each level it normalises the outlines of
' the drawn elements, reloads construction data through Dispersioni_GetStruttura, queues unusable
' elements for removal and collects the largest thickness among walls and flat roofs and among
' water elements. When a level's floor or ceiling height is taken from dimensions, those
' thicknesses set it, and Livelli_GetHimp then gives the height assigned to automatically sized
' walls. Thermal bridges are relinked to the structures they name, and those structures get
' back-links. After all levels are done, adjacent levels share floor and ceiling data unless
' elevations are free, and building codes are recomputed.
Imports System.Math
Imports TERMOLOG.Archivi.Funzioni
Imports WW.Math
Imports System.Drawing.Drawing2D

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Works in two passes: first a pass over each level's own structures, then one pass that joins
    ''' floor and ceiling data across levels. CalcolaCodici runs last, after geometry and heights
    ''' are final.
    ''' </summary>
    Public Sub Dispersioni_AggiornaTrasmittanzaESpessoriH1eH2()
        'aggiorna la trasmittanza degli elementi dell'involucro
        On Error Resume Next
        If (progettoCorrente Is Nothing) Then Exit Sub
        Dim d, s As Archivi.ElementiGrafici.Struttura
        Dim h, k, tmax As Single
        Dim hmax, hmin As Single
        Dim hMet As Double

        Dim x As Integer
        Dim pol As WW.Math.Geometry.Polygon2D
        Dim listaEliminare As New List(Of Archivi.ElementiGrafici.Struttura)
        For iv = 0 To Me.pEdificio.Livelli.Count - 1

            ' The dictionaries are rebuilt before ListaPONTI, ListaMURI, ListaMURIVETRATI or
            ' DizionarioGUID_TO_INDEX are read for this level further down.
            Me.pEdificio.Livelli(iv).Strutture.CreaDizionari(Me.pEdificio.AggettiAutomatici_CopertureAggettanti)

            ' Removals are per level, so the list is emptied at the start of each level.
            listaEliminare.Clear()
            'determino lo spessore massimo

            hmax = Single.MinValue
            ' Both start at Single.MinValue so the first thickness always wins Math.Max; if no
            ' element updates them, the level's minimum value wins later. hmin also keeps the
            ' largest value, here of water elements.
            hmin = Single.MinValue

            ' Elements are addressed by index, so removals are deferred to listaEliminare rather
            ' than done inside this loop, which would shift the indices.
            For i = 0 To Me.pEdificio.Livelli(iv).Strutture.Count - 1
                d = Me.pEdificio.Livelli(iv).Strutture(i)
                Select Case d.Tipo

                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.RINFORZO_SETTO_MURARIO, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.TRAVE

                        ' An element with no points is queued for removal, and Continue For skips
                        ' the rest of its processing.
                        If d.Grafica.Punti.Count = 0 Then listaEliminare.Add(d) : Continue For
                        ' Reversing makes the signed area non-negative, so every outline handled
                        ' here ends up with the same winding.
                        If d.Grafica.AreaConSegno < 0 Then
                            'inverto il poligono
                            d.Grafica.Punti.Reverse()
                        End If
                        d.Grafica.PurgaPoligono2D()
                        d.Grafica.SemplificaPoligonoNew(d.Grafica.Punti)


                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.APERTURA, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.APERTURA_FINESTRA, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.APERTURA_SIMBOLICA
                        If d.Grafica.AreaConSegno < 0 Then
                            'inverto il poligono
                            d.Grafica.Punti.Reverse()
                        End If
                        d.Grafica.PurgaPoligono2D()

                        'aperture

                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.BALCONE, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.VERANDA
                        ' Balconies and verandas reload their construction data and drop any
                        ' structure association; thermal bridges can add one back in the bridge
                        ' pass.
                        Me.Dispersioni_GetStruttura(d)
                        d.GUIDStrutturaAssociata = ""

                        If d.GUIDLocaleUtente <> "" Then
                            'il balcone fa riferimento ad un locale specifico
                            'che deve esistere
                            Dim GestisciGuid As Boolean = False

                            ' Every level is searched because the linked room may lie on another
                            ' level; if no level lists the GUID, the link is cleared.
                            For il = 0 To Me.pEdificio.Livelli.Count - 1
                                If Me.pEdificio.Livelli(il).Strutture.ListaGUIDLOCALI.Contains(d.GUIDLocaleUtente) Then GestisciGuid = True
                            Next
                            If GestisciGuid = False Then
                                d.GUIDLocaleUtente = ""
                            End If
                        End If
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.BOW_WINDOW
                        Me.Dispersioni_GetStruttura(d)
                        d.GUIDStrutturaAssociata = ""
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA
                        Me.Dispersioni_GetStruttura(d)
                        d.GUIDStrutturaAssociata = ""
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA_NO_DISP
                        Me.Dispersioni_GetStruttura(d)
                        d.GUIDStrutturaAssociata = ""
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA_TRIANGOLARE

                        Me.Dispersioni_GetStruttura(d)

                        d.Grafica.PurgaPoligono3D()
                        d.Grafica.Punti.Clear()
                        ' The 2D outline is rebuilt as the plan projection (X, Y) of the purged 3D
                        ' points, then its winding is made non-negative.
                        For x = 0 To d.Grafica.GetPoligono3D(0, 0).Count - 1
                            d.Grafica.Punti.Add(New PointF(d.Grafica.Punti3D(x).X, d.Grafica.Punti3D(x).Y))
                        Next x
                        If d.Grafica.AreaConSegno < 0 Then
                            'inverto il poligono
                            d.Grafica.Punti.Reverse()
                        End If
                        d.GUIDStrutturaAssociata = ""
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARETE
                        If d.Grafica.AreaConSegno < 0 Then
                            'inverto il poligono
                            d.Grafica.Punti.Reverse()
                        End If
                        d.Grafica.PurgaPoligono2D()

                        Me.Dispersioni_GetStruttura(d)

                        ' The 3D outline is rebuilt from scratch, with every point at height h =
                        ' 0.
                        d.Grafica.Punti3D = New List(Of Archivi.Punto3D)
                        h = 0
                        ' A wall keeps only its two axis points in Punti; its plan outline is
                        ' GetPoligonoMuro, the four corners from the axis, thickness and alignment.
                        pol = d.GetPoligonoMuro()

                        ' A wall without an outline cannot be used, so it is queued for removal
                        ' and skipped.
                        If pol Is Nothing Then
                            listaEliminare.Add(d)
                            Continue For
                        End If

                        Me.Dispersioni_CalcolaCoperture_PoligonoNonChiusoSuSeStesso(pol)

                        For x = 0 To pol.Count - 1
                            d.Grafica.Punti3D.Add(New Archivi.Punto3D(pol(x).X, pol(x).Y, h))
                        Next
                        ' The thickest wall so far is kept in hmax. Example: walls of 0.30 and
                        ' 0.45 give hmax = 0.45.
                        hmax = Math.Max(d.Spessore, hmax)

                        d.GUIDStrutturaAssociata = ""

                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ACQUA_FUORI_TERRA, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ACQUA_INTERNO_TERRA

                        If d.Grafica.AreaConSegno < 0 Then
                            'inverto il poligono
                            d.Grafica.Punti.Reverse()
                        End If
                        d.Grafica.PurgaPoligono2D()


                        Me.Dispersioni_GetStruttura(d)
                        d.Grafica.Punti3D = New List(Of Archivi.Punto3D)
                        h = 0

                        ' Water elements take their outline straight from the drawing polygon, not
                        ' from a wall axis.
                        pol = d.Grafica.GetPoligono(0, 0, Nothing)

                        If pol Is Nothing Then
                            listaEliminare.Add(d)
                            Continue For
                        End If
                        Me.Dispersioni_CalcolaCoperture_PoligonoNonChiusoSuSeStesso(pol)

                        For x = 0 To pol.Count - 1
                            d.Grafica.Punti3D.Add(New Archivi.Punto3D(pol(x).X, pol(x).Y, h))
                        Next
                        ' The thickest water element so far is kept in hmin.
                        hmin = Math.Max(d.Spessore, hmin)

                        d.GUIDStrutturaAssociata = ""

                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA_PIANO
                        Me.Dispersioni_GetStruttura(d)

                        d.Grafica.PurgaPoligono3D()
                        d.Grafica.SemplificaPoligonoNew(d.Grafica.Punti)

                        ' After the 3D purge, the plan outline is the X and Y of the remaining 3D
                        ' points.
                        d.Grafica.Punti.Clear()
                        For x = 0 To d.Grafica.GetPoligono3D(0, 0).Count - 1
                            d.Grafica.Punti.Add(New PointF(d.Grafica.Punti3D(x).X, d.Grafica.Punti3D(x).Y))
                        Next x
                        If d.Grafica.AreaConSegno < 0 Then
                            'inverto il poligono
                            d.Grafica.Punti.Reverse()
                        End If

                        ' Flat roofs feed the same maximum as walls. A roof of 0.50 after walls of
                        ' 0.45 makes hmax = 0.50.
                        hmax = Math.Max(d.Spessore, hmax)
                        ' Two or fewer points enclose no area, so the roof is queued for removal.
                        If d.Grafica.Punti.Count <= 2 Then
                            listaEliminare.Add(d)
                        End If
                        d.GUIDStrutturaAssociata = ""

                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PASSERELLA, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.INFISSO_INTERNO
                        Me.Dispersioni_GetStruttura(d)
                    ' Gutters, special nodes, non-dispersing doors and balustrades are left as
                    ' they are.
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.GRONDA

                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SPECIALI_Nodo

                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PORTA_NO_DISP
                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.BALAUSTRA

                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA_PIANO_IMPIANTI
                        ' Same steps as a flat roof, except the thickness does not feed hmax.
                        Me.Dispersioni_GetStruttura(d)
                        d.Grafica.PurgaPoligono3D()
                        d.Grafica.SemplificaPoligonoNew(d.Grafica.Punti)

                        d.Grafica.Punti.Clear()
                        For x = 0 To d.Grafica.GetPoligono3D(0, 0).Count - 1
                            d.Grafica.Punti.Add(New PointF(d.Grafica.Punti3D(x).X, d.Grafica.Punti3D(x).Y))
                        Next x
                        If d.Grafica.AreaConSegno < 0 Then
                            'inverto il poligono
                            d.Grafica.Punti.Reverse()
                        End If
                        If d.Grafica.Punti.Count <= 2 Then
                            listaEliminare.Add(d)
                        End If
                        d.GUIDStrutturaAssociata = ""

                    Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_SOLARE_TERMICO, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO
                        ' Solar panels take tilt, orientation and rotation from their parent
                        ' structure on the same level, only when pSostenibilita is set.
                        If pSostenibilita Then
                            If d.GUIDMadre <> "" Then
                                s = Me.pEdificio.Livelli(iv).Strutture.GetStruttura(d.GUIDMadre)

                                If s IsNot Nothing Then
                                    d.Beta = s.Beta
                                    d.Gamma = s.Gamma
                                    d.Grafica.AngoloRotazione = s.Grafica.GetAngoloSuOrizzontale
                                End If
                            End If
                        End If
                End Select
            Next

            ' Only heights measured from dimensions change. Example: hmin = 0.20 and tipoHPav_min
            ' = 0.25 give hPav = 0.25; with no water elements hmin stays at Single.MinValue, so
            ' the minimum is used.
            If Me.pEdificio.Livelli(iv).tipoHPav = Archivi.Edificio.Livello.E_H_PAVSOF.DA_DIMENSIONI Then Me.pEdificio.Livelli(iv).hPav = Math.Max(hmin, Me.pEdificio.Livelli(iv).tipoHPav_min)
            ' Same rule for the ceiling. Example: hmax = 0.50 and tipoHSof_min = 0.30 give hSof =
            ' 0.50.
            If Me.pEdificio.Livelli(iv).tipoHSof = Archivi.Edificio.Livello.E_H_PAVSOF.DA_DIMENSIONI Then Me.pEdificio.Livelli(iv).hSof = Math.Max(hmax, Me.pEdificio.Livelli(iv).tipoHSof_min)

            'definisco le altezze degli elementi

            Dim liv As Integer = iv
            tmax = 0
            hMet = 0
            ' tmax and hMet are reset before the call. The returned k is the height given to
            ' automatically sized walls below, so it is read after hPav and hSof are updated.
            k = Me.Livelli_GetHimp(liv, tmax, hMet)

            'associa i ponti termici ai muri
            For Each iw In Me.pEdificio.Livelli(iv).Strutture.ListaPONTI
                d = Me.pEdificio.Livelli(iv).Strutture(iw)
                If d.GUIDStrutturaAssociata <> "" Then

                    Dim vMura() As String
                    ' Links may be separated by ";" or "|". Whichever is used, the rebuilt list
                    ' always uses "|".
                    If d.GUIDStrutturaAssociata.Contains(";") Then
                        vMura = d.GUIDStrutturaAssociata.Split(";")
                    Else
                        vMura = d.GUIDStrutturaAssociata.Split("|")
                    End If
                    Dim nuovoGuid As String = ""
                    For x = 0 To vMura.Length - 1
                        If vMura(x) <> "" Then
                            ' Only GUIDs still present on this level are kept. Example: "A;B;X"
                            ' with X not found becomes "A|B".
                            If Me.pEdificio.Livelli(iv).Strutture.DizionarioGUID_TO_INDEX.ContainsKey(vMura(x)) Then
                                nuovoGuid &= vMura(x) & "|"
                                s = Me.pEdificio.Livelli(iv).Strutture(Me.pEdificio.Livelli(iv).Strutture.DizionarioGUID_TO_INDEX(vMura(x)))
                                ' Each kept structure gets a back-link to the bridge, appended
                                ' with "|". The element loop cleared these associations for walls,
                                ' roofs and windows, so the back-links are rebuilt rather than
                                ' duplicated.
                                If s.GUIDStrutturaAssociata = "" Then s.GUIDStrutturaAssociata = d.GUID Else s.GUIDStrutturaAssociata &= "|" & d.GUID
                            End If

                        End If
                    Next
                    ' Drops the separator added after the last kept GUID; if nothing was kept, the
                    ' association becomes empty.
                    If nuovoGuid.EndsWith("|") Then nuovoGuid = nuovoGuid.Substring(0, nuovoGuid.Length - 1)
                    d.GUIDStrutturaAssociata = nuovoGuid
                End If
            Next

            'impone le altezze automatiche ai muri
            For Each ia In Me.pEdificio.Livelli(iv).Strutture.ListaMURI
                d = Me.pEdificio.Livelli(iv).Strutture(ia)
                ' Only walls flagged DimensioniAuto get the level height k, with H2 set equal to
                ' H1.
                If d.DimensioniAuto = True Then
                    d.H1 = k
                    d.H2 = d.H1
                End If
            Next
            ' Glass walls follow the same rule as ordinary walls.
            For Each ia In Me.pEdificio.Livelli(iv).Strutture.ListaMURIVETRATI
                d = Me.pEdificio.Livelli(iv).Strutture(ia)
                If d.DimensioniAuto = True Then
                    d.H1 = k
                    d.H2 = d.H1
                End If
            Next

            ' Queued elements are removed only after every pass over this level's indices and
            ' dictionaries has finished.
            If listaEliminare.Count > 0 Then
                For p = 0 To listaEliminare.Count - 1
                    Me.pEdificio.Livelli(iv).Strutture.Remove(listaEliminare(p))

                Next
            End If


        Next
        For iv = 0 To Me.pEdificio.Livelli.Count - 1
            ' With a single level or free elevations (QuoteLibere), levels keep their own floor
            ' and ceiling data.
            If ((Me.pEdificio.Livelli.Count > 1) AndAlso (Me.pEdificio.QuoteLibere = False)) Then
                If ((iv <= (Me.pEdificio.Livelli.Count - 2))) Then
                    ' The floor of the level above inherits this level's ceiling height, position,
                    ' type and minimum.
                    Me.pEdificio.Livelli(iv + 1).hPav = Me.pEdificio.Livelli(iv).hSof
                    Me.pEdificio.Livelli(iv + 1).PavDove = Me.pEdificio.Livelli(iv).SofDove
                    Me.pEdificio.Livelli(iv + 1).tipoHPav = Me.pEdificio.Livelli(iv).tipoHSof
                    Me.pEdificio.Livelli(iv + 1).tipoHPav_min = Me.pEdificio.Livelli(iv).tipoHSof_min
                End If
                ' Levels are visited in ascending order, so this level's floor was already copied
                ' from the level below at the previous step. Copying it back leaves the lower
                ' ceiling unchanged. Example: level 0 hSof = 0.45 sets level 1 hPav = 0.45, and at
                ' iv = 1 level 0 hSof is set to 0.45 again.
                If ((iv >= 1)) Then
                    Me.pEdificio.Livelli(iv - 1).tipoHSof = Me.pEdificio.Livelli(iv).tipoHPav
                    Me.pEdificio.Livelli(iv - 1).tipoHSof_min = Me.pEdificio.Livelli(iv).tipoHPav_min
                    Me.pEdificio.Livelli(iv - 1).hSof = Me.pEdificio.Livelli(iv).hPav
                    Me.pEdificio.Livelli(iv - 1).SofDove = Me.pEdificio.Livelli(iv).PavDove
                End If
            End If
        Next iv
        ' Codes are recomputed once, after geometry and all levels' heights are settled.
        Me.pEdificio.CalcolaCodici()
    End Sub


End Class
End Namespace
