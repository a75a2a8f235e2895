' Builds lookup indexes over the building's levels and their structures, and provides commands
' that add rooms, unheated zones, levels and windows to those levels. Room and zone commands take
' an outline, drop collinear vertices with decimaPoligono, reject zero-area shapes and append the
' new structure to the chosen level's Strutture. Levels are kept ordered by height as they are
' inserted, and windows only record the GUID of the structure they sit on. None of the add
' commands shown here touch the dictionaries and lists filled by creaListe, so those indexes
' describe the building as it was at the last creaListe call.
Option Explicit On

Imports TERMOLOG.Archivi.ElementiGrafici
Imports System.Xml.Serialization
Imports TERMOLOG.utility
Imports TERMOLOG.Archivi.Edificio
Imports RensaTra
Imports TERMOLOG_WS

Namespace Edificio
    Partial Public Class Edificio
        Implements IXmlSerializable
        Implements ICloneable


        ''' <summary>
        ''' Rebuilds every index from scratch. It walks the levels in order, classifies each
        ''' structure, then stamps each structure with the index of its level.
        ''' </summary>
        Public Sub creaListe()
            ' The collections are replaced rather than cleared, so a caller still holding a
            ' previous list or dictionary keeps the old contents.
            dizionarioStrutture = New Dictionary(Of String, Struttura)
            dizionarioFinestre = New Dictionary(Of String, List(Of Struttura))
            dizionarioLivelloStrutture = New Dictionary(Of String, Integer)
            listaPareti = New List(Of Struttura)
            listaParetiVetrate = New List(Of Struttura)
            listaPavimenti = New List(Of Struttura)
            listaSoffitti = New List(Of Struttura)
            listaCoperture = New List(Of Struttura)
            listaPonti = New List(Of Struttura)
            listaPavimentiSuTerreno = New List(Of Struttura)
            listaLocaliNon = New List(Of Struttura)
            listaLocali = New List(Of Struttura)
            listaPannelliTh = New List(Of Struttura)
            listaPannelliFv = New List(Of Struttura)
            listaFinestre = New List(Of Struttura)
            dizionarioParetiPerLocale = New Dictionary(Of String, List(Of Struttura))


            Dim Tmplista As List(Of Struttura)
            Dim StrutturaXvd As Struttura
            Dim vetlocale As String()
            For i As Integer = 0 To Livelli.Count - 1
                For ii As Integer = 0 To Livelli(i).Strutture.Count - 1
                    StrutturaXvd = Livelli(i).Strutture(ii)
                    ' Add throws on a duplicate key, so each GUID must be unique across the whole
                    ' building, not only within one level. The stored value is the position of the
                    ' level in Livelli at this moment.
                    dizionarioLivelloStrutture.Add(StrutturaXvd.GUID, i)
                    dizionarioStrutture.Add(StrutturaXvd.GUID, StrutturaXvd)
                    ' Windows are grouped under the GUID of their parent structure. A structure
                    ' with no windows gets no key, so lookups need ContainsKey first. Because
                    ' windows are tested first, a window never reaches the wall branch.
                    If StrutturaXvd.IsFinestra Then
                        If Not dizionarioFinestre.ContainsKey(StrutturaXvd.GUIDMadre) Then
                            dizionarioFinestre.Add(StrutturaXvd.GUIDMadre, New List(Of Struttura))
                        End If
                        dizionarioFinestre(StrutturaXvd.GUIDMadre).Add(StrutturaXvd)
                    ElseIf StrutturaXvd.IsParete() Then
                        ' GUIDLocale holds room GUIDs separated by semicolons. "A;B;" splits into
                        ' "A", "B" and "", so the wall is listed under A and under B, and the
                        ' trailing empty entry ends the loop. Because the loop exits at the first
                        ' empty entry, "A;;B" registers only A.
                        If StrutturaXvd.GUIDLocale <> "" Then
                            vetlocale = StrutturaXvd.GUIDLocale.Split(";"c)
                            For x As Integer = 0 To vetlocale.Count - 1
                                If vetlocale(x) = "" Then
                                    Exit For
                                End If
                                If Not dizionarioParetiPerLocale.ContainsKey(vetlocale(x)) Then
                                    dizionarioParetiPerLocale.Add(vetlocale(x), New List(Of Struttura))
                                End If
                                dizionarioParetiPerLocale(vetlocale(x)).Add(StrutturaXvd)
                            Next
                        End If
                    End If
                Next
                ' Each typed list is filled level by level, so its order is by level and then by
                ' position in Strutture. The Count > 0 guard skips levels that have no structure
                ' of that type.
                Tmplista = Livelli(i).Strutture.FindAll(Function(p As Struttura) p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO)
                If Not Tmplista Is Nothing AndAlso Tmplista.Count > 0 Then
                    listaPavimenti.AddRange(Tmplista.ToArray)
                End If
                Tmplista = Livelli(i).Strutture.FindAll(Function(p As Struttura) p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO)
                If Not Tmplista Is Nothing AndAlso Tmplista.Count > 0 Then
                    listaPavimentiSuTerreno.AddRange(Tmplista.ToArray)
                End If
                Tmplista = Livelli(i).Strutture.FindAll(Function(p As Struttura) p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE)
                If Not Tmplista Is Nothing AndAlso Tmplista.Count > 0 Then
                    listaPareti.AddRange(Tmplista.ToArray)
                End If
                Tmplista = Livelli(i).Strutture.FindAll(Function(p As Struttura) p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA)
                If Not Tmplista Is Nothing AndAlso Tmplista.Count > 0 Then
                    listaParetiVetrate.AddRange(Tmplista.ToArray)
                End If
                Tmplista = Livelli(i).Strutture.FindAll(Function(p As Struttura) p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO)
                If Not Tmplista Is Nothing AndAlso Tmplista.Count > 0 Then
                    listaSoffitti.AddRange(Tmplista.ToArray)
                End If
                Tmplista = Livelli(i).Strutture.FindAll(Function(p As Struttura) p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA)
                If Not Tmplista Is Nothing AndAlso Tmplista.Count > 0 Then
                    listaCoperture.AddRange(Tmplista.ToArray)
                End If
                Tmplista = Livelli(i).Strutture.FindAll(Function(p As Struttura) p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE)
                If Not Tmplista Is Nothing AndAlso Tmplista.Count > 0 Then
                    listaLocali.AddRange(Tmplista.ToArray)
                End If
                Tmplista = Livelli(i).Strutture.FindAll(Function(p As Struttura) p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_ZONANON)
                If Not Tmplista Is Nothing AndAlso Tmplista.Count > 0 Then
                    listaLocaliNon.AddRange(Tmplista.ToArray)
                End If
                ' Vertical and horizontal thermal bridges share one list.
                Tmplista = Livelli(i).Strutture.FindAll(Function(p As Struttura) p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE OrElse p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE)
                If Not Tmplista Is Nothing AndAlso Tmplista.Count > 0 Then
                    listaPonti.AddRange(Tmplista.ToArray)
                End If
                Tmplista = Livelli(i).Strutture.FindAll(Function(p As Struttura) p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_TERMICO)
                If Not Tmplista Is Nothing AndAlso Tmplista.Count > 0 Then
                    listaPannelliTh.AddRange(Tmplista.ToArray)
                End If
                Tmplista = Livelli(i).Strutture.FindAll(Function(p As Struttura) p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO)
                If Not Tmplista Is Nothing AndAlso Tmplista.Count > 0 Then
                    listaPannelliFv.AddRange(Tmplista.ToArray)
                End If
                ' Ordinary windows and E_VELUX windows share one list, whereas dizionarioFinestre
                ' above is filled through IsFinestra.
                Tmplista = Livelli(i).Strutture.FindAll(Function(p As Struttura) p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA OrElse p.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_VELUX)
                If Not Tmplista Is Nothing AndAlso Tmplista.Count > 0 Then
                    listaFinestre.AddRange(Tmplista.ToArray)
                End If
                ' IdLivello receives the same level index that is stored in
                ' dizionarioLivelloStrutture. Inserting a level later shifts the indices of the
                ' levels after it, so this value is stale until creaListe runs again.
                Livelli(i).Strutture.ForEach(
                    Sub(p As Struttura)
                        p.IdLivello = i
                    End Sub)
            Next
        End Sub

        ''' <summary>
        ''' Removes vertices that lie on a straight run of a closed outline. v1 holds the direction
        ''' of the last kept edge. When the angle between v1 and the next edge is below 0.001, the
        ''' shared vertex is dropped. For (0,0),(1,0),(2,0),(2,2),(0,2), the vertex (1,0) is dropped
        ''' and the result is (0,0),(2,0),(2,2),(0,2). The input list is never modified.
        ''' </summary>
        Public Shared Function decimaPoligono(poli As List(Of PointF)) As List(Of PointF)
            Dim listaPTMP As New List(Of PointF)

            ' With two points or fewer there is no turn to test, so the same list instance is
            ' returned, not a copy.
            If poli.Count > 2 Then
                Dim v2 As devDept.Geometry.Vector2D
                Dim v1 As New devDept.Geometry.Vector2D(poli(1).X - poli(0).X, poli(1).Y - poli(0).Y)
                v1.Normalize()
                ' The first vertex is kept for now. Whether it stays is decided only after the
                ' closing edge has been seen.
                listaPTMP.Add(poli(0))
                For i As Integer = 1 To (poli.Count - 2)
                    v2 = New devDept.Geometry.Vector2D(poli(i + 1).X - poli(i).X, poli(i + 1).Y - poli(i).Y)
                    v2.Normalize()
                    ' The empty Then branch drops vertex i and leaves v1 unchanged. Later edges
                    ' are therefore compared with the last kept direction, so a slow drift across
                    ' several edges is kept once it passes the threshold.
                    If devDept.Geometry.Vector2D.AngleBetween(v1, v2) < 0.001 Then
                    Else
                        listaPTMP.Add(poli(i))
                        v1 = v2
                    End If
                Next
                ' The closing edge runs from the last vertex back to the first one. Comparing it
                ' with v1 decides whether the last vertex is kept.
                v2 = New devDept.Geometry.Vector2D(poli(0).X - poli(poli.Count - 1).X, poli(0).Y - poli(poli.Count - 1).Y)
                v2.Normalize()
                If devDept.Geometry.Vector2D.AngleBetween(v1, v2) < 0.001 Then
                Else
                    listaPTMP.Add(poli(poli.Count - 1))
                    v1 = v2
                End If

                ' v1 is reset to the direction of the first edge, while v2 still holds the closing
                ' edge. If the two are aligned, the first vertex lies in the middle of a straight
                ' side and is removed.
                v1 = New devDept.Geometry.Vector2D(poli(1).X - poli(0).X, poli(1).Y - poli(0).Y)
                v1.Normalize()

                If devDept.Geometry.Vector2D.AngleBetween(v1, v2) < 0.001 Then
                    listaPTMP.RemoveAt(0)
                End If

                Return listaPTMP
            Else
                Return poli
            End If
        End Function
        ''' <summary>
        ''' Copies the polygon's vertices into PointF values, narrowing each coordinate from Double
        ''' to Single.
        ''' </summary>
        Private Shared Function EstraiListaPunti(poligono As WW.Math.Geometry.Polygon2D) As List(Of PointF)
            Dim lpunti As New List(Of PointF)
            ' The polygon is read as a list of Point2D, and its vertices are copied in that order.
            Dim ls As List(Of WW.Math.Point2D) = poligono
            For Each p As WW.Math.Point2D In ls
                lpunti.Add(New PointF(CSng(p.X), CSng(p.Y)))
            Next
            Return lpunti
        End Function
        ''' <summary>
        ''' An outline that is Nothing or has no points returns Nothing and leaves the level
        ''' unchanged. Otherwise the call delegates to the PointF overload.
        ''' </summary>
        Public Function Comando_Aggiungi_Locale(livello As Integer, nome As String,
                                                poligono As WW.Math.Geometry.Polygon2D,
                                                idZona As Integer) As Struttura
            If poligono Is Nothing OrElse poligono.Count = 0 Then
                Return Nothing
            Else
                Dim lpunti As List(Of PointF) = EstraiListaPunti(poligono)

                Return Comando_Aggiungi_Locale(livello, nome, lpunti, idZona)
            End If

        End Function


        ''' <summary>
        ''' This is the unheated-zone counterpart of the overload above and follows the same rule
        ''' for Nothing or empty outlines.
        ''' </summary>
        Public Function Comando_Aggiungi_LocaleNon(livello As Integer, nome As String,
                                                poligono As WW.Math.Geometry.Polygon2D,
                                                idZonanon As Integer) As Struttura
            If poligono Is Nothing OrElse poligono.Count = 0 Then
                Return Nothing
            Else
                Dim lpunti As List(Of PointF) = EstraiListaPunti(poligono)

                Return Comando_Aggiungi_LocaleNon(livello, nome, lpunti, idZonanon)
            End If

        End Function

        ''' <summary>
        ''' livello is an index into Livelli and must be in range. The name is checked for
        ''' uniqueness only against Codice values on the same level, so two levels can hold rooms
        ''' with the same name. An empty or clashing name is replaced by GetNomeLocaleNuovo.
        ''' </summary>
        Public Function Comando_Aggiungi_Locale(livello As Integer, nome As String,
                                                lpunti As List(Of PointF),
                                                idZona As Integer) As Struttura
            Dim strut As Struttura
            '
            ' se non era stato inserito un nome, gestisci il default
            '
            If nome = "" OrElse (Me.Livelli(livello).Strutture.Count > 0 AndAlso Me.Livelli(livello).Strutture.Exists(Function(p As Struttura) p.Codice = nome)) Then
                nome = Me.Livelli(livello).Strutture.GetNomeLocaleNuovo("")
            End If
            '
            ' lo aggiungo
            '
            strut = New Struttura
            ' The graphic primitive is set up before the geometry is checked. If the outline is
            ' rejected below, this object is discarded and nothing is added to the level.
            strut.Grafica = New Primitiva(Primitiva.ETIPO.LOCALE)
            strut.Grafica.Layer = cLayerLocali
            strut.Grafica.Livello = Livelli(livello).Nome
            ' lpunti is reassigned to the simplified copy, so the caller's list keeps its original
            ' vertices.
            lpunti = Edificio.decimaPoligono(lpunti)
            Dim ppp As PointF
            Dim c As New WW.Math.Geometry.Polygon2D
            For ii As Integer = 0 To lpunti.Count - 1
                ppp = New PointF(lpunti(ii).X, lpunti(ii).Y)
                strut.Grafica.Punti.Add(ppp)
                c.Add(New WW.Math.Point2D(ppp.X, ppp.Y))
            Next

            ' Only an area of exactly zero is rejected, for example all points on one line, so
            ' very thin slivers still pass. After this check the centroid is stored as the label
            ' point only when it falls inside the outline. For a concave shape such as an L,
            ' PuntiRic can therefore stay empty.
            If WW.Math.Geometry.Polygon2D.GetArea(c) = 0 Then Return Nothing

            'verifico che il punto trovato sia all'interno del locale  
            If c.IsInside(c.GetCentroid().Value) Then strut.Grafica.PuntiRic.Add(New PointF(CSng(c.GetCentroid().Value.X), CSng(c.GetCentroid().Value.Y)))
            strut.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE
            strut.Codice = nome
            ' Only rooms set this flag. The zone command below leaves it at its default.
            strut.LocaleOccupatoRegolarmente = True
            strut.idZona = idZona
            '
            ' aggiungilo alla lista deli elementi grafici del livello
            '
            Me.Livelli.Item(livello).Strutture.Add(strut)

            ' The returned object is the same instance now stored in the level.
            Return strut



        End Function


        ''' <summary>
        ''' Mirrors the room command with a ZONANON primitive and type. Names are taken from the
        ''' same GetNomeLocaleNuovo pool and checked against every structure on the level, rooms
        ''' included.
        ''' </summary>
        Public Function Comando_Aggiungi_LocaleNon(livello As Integer, nome As String,
                                                lpunti As List(Of PointF),
                                                idZonaNon As Integer) As Struttura
            Dim strut As Struttura
            '
            ' se non era stato inserito un nome, gestisci il default
            '
            If nome = "" OrElse (Me.Livelli(livello).Strutture.Count > 0 AndAlso Me.Livelli(livello).Strutture.Exists(Function(p As Struttura) p.Codice = nome)) Then
                nome = Me.Livelli(livello).Strutture.GetNomeLocaleNuovo("")
            End If
            '
            ' lo aggiungo
            '
            strut = New Struttura
            strut.Grafica = New Primitiva(Primitiva.ETIPO.ZONANON)
            strut.Grafica.Layer = cLayerLocali
            strut.Grafica.Livello = Livelli(livello).Nome
            lpunti = Edificio.decimaPoligono(lpunti)
            Dim ppp As PointF
            Dim c As New WW.Math.Geometry.Polygon2D
            For ii As Integer = 0 To lpunti.Count - 1
                ppp = New PointF(lpunti(ii).X, lpunti(ii).Y)
                strut.Grafica.Punti.Add(ppp)
                c.Add(New WW.Math.Point2D(ppp.X, ppp.Y))
            Next

            ' The same zero-area rejection applies here. A rejected zone is not added.
            If WW.Math.Geometry.Polygon2D.GetArea(c) = 0 Then Return Nothing

            'verifico che il punto trovato sia all'interno del locale  
            If c.IsInside(c.GetCentroid().Value) Then strut.Grafica.PuntiRic.Add(New PointF(CSng(c.GetCentroid().Value.X), CSng(c.GetCentroid().Value.Y)))
            strut.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_ZONANON
            strut.Codice = nome
            ' The zone id goes into the same idZona field that rooms use, so only Tipo tells the
            ' two meanings apart.
            strut.idZona = idZonaNon
            '
            ' aggiungilo alla lista deli elementi grafici del livello
            '
            Me.Livelli.Item(livello).Strutture.Add(strut)

            Return strut



        End Function
        ''' <summary>
        ''' The name defaults when empty or already used by another level. A net height of zero
        ''' becomes 2.7. A blank _guid is replaced by a new random GUID, so callers can pass an
        ''' existing GUID to recreate a known level.
        ''' </summary>
        Public Function Comando_Aggiungi_Livello(nome As String,
                                                 quota As Double,
                                                 hnetta As Double,
                                                 hpav As Double,
                                                 hsof As Double,
                                                 doveDisperdoSopra As Livello.E_DOVE_DISPERDO,
                                                 doveDisperdoSotto As Livello.E_DOVE_DISPERDO,
                                                   Optional _guid As String = "") As Livello
            '
            ' se non era stato inserito un nome, gestisci il default
            '

            If nome = "" OrElse (Me.Livelli.Count > 0 AndAlso Me.Livelli.Exists(Function(p As Livello) p.Nome = nome)) Then
                nome = Me.Livelli.GetNomeNuovo("")
            End If
            If hnetta = 0 Then hnetta = 2.7
            'aggiungo il nuovo livello
            Dim liv As New Livello
            liv.Nome = nome
            liv.Quota = quota
            liv.hNetta = hnetta
            liv.hPav = CSng(hpav)
            liv.hSof = CSng(hsof)
            If _guid = "" Then
                _guid = System.Guid.NewGuid.ToString()
            End If
            liv.GUID = _guid


            ' A floor or ceiling thickness of zero marks that value as AGGANCIATO, and any other
            ' value as VALORE_UTENTE. The raw value is still stored in hPav and hSof above.
            liv.tipoHPav = CInt(IIf(hpav = 0, Livello.E_H_PAVSOF.AGGANCIATO, Livello.E_H_PAVSOF.VALORE_UTENTE))
            liv.tipoHSof = CInt(IIf(hsof = 0, Livello.E_H_PAVSOF.AGGANCIATO, Livello.E_H_PAVSOF.VALORE_UTENTE))
            ' The first direction parameter, doveDisperdoSopra, sets the ceiling side.
            ' doveDisperdoSotto sets the floor side.
            liv.PavDove = doveDisperdoSotto
            liv.SofDove = doveDisperdoSopra


            Dim ok As Boolean
            ' The new level goes before the first level whose Quota is strictly higher, which
            ' keeps Livelli sorted upward. With quotas 0, 3 and 6, a new level at 3 lands at index
            ' 2, after the existing 3. If no level is higher, it is appended.
            For ii As Integer = 0 To Me.Livelli.Count - 1
                If Me.Livelli.Item(ii).Quota > liv.Quota Then
                    Me.Livelli.Insert(ii, liv)
                    ok = True
                    Exit For
                End If
            Next
            If Not ok Then
                Me.Livelli.Add(liv)
            End If
            Return liv
        End Function



        ''' <summary>
        ''' aggiunge una finestra su di una struttura presente in precedenza          
        ''' </summary>
        ''' <param name="GUIDMadre">GUID della struttura padre</param>
        ''' <param name="idDB">id della finesta nel dB</param>
        ''' <param name="U">Trasminttanza W/(m²K) della finestra</param>
        ''' <param name="Verso">Verso affacio della finestra pu essere Esterno / Ingresso / Cantina</param>
        ''' <param name="H">Altezza della finestra</param>
        ''' <param name="L">Lunghezza della finestra</param>
        ''' <param name="HDaTerra">Altezza da terra della finestra</param>
        ''' <param name="S">profondita della nicchia in cui è posta la finestra</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Comando_Aggiungi_Finestra(
                                              livello As Integer,
                                              nome As String,
                                              GUIDMadre As String,
                                              distanzadaP1 As Double,
                                              idDB As Integer,
                                              U As Double,
                                              Verso As String,
                                              H As Double,
                                              L As Double,
                                              HDaTerra As Double,
                                              S As Double) As Struttura
            '
            ' se le dimensioni sono zero esci
            '
            If H = 0 Or L = 0 Then Return Nothing
            '
            ' se non era stata inserita lo spessore della nicchia imposta di default
            '
            If S = 0 Then S = 0.3
            '
            ' stessa operazione si effettua se non era stato definito il verso
            '
            If Verso = "" Then Verso = cVersoEsterno
            '
            ' definisci il tipo di finestra
            '
            Dim strut As New Struttura
            ' The window primitive gets no points. Its placement is kept as numbers: DistanzadaP1,
            ' HDaTerra, the MEZZERIA alignment, width and height.
            strut.Grafica = New Primitiva(Primitiva.ETIPO.FINESTRA)
            strut.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA
            strut.U = CSng(U)
            ' The parent GUID is stored as given and is not checked against existing structures.
            ' creaListe later uses it to group windows in dizionarioFinestre.
            strut.GUIDMadre = GUIDMadre
            strut.Verso = Verso
            strut.Finestra_Allineamento = Struttura.E_TIPO_ALLINEAMENTO_FINESTRA.MEZZERIA
            strut.DistanzadaP1 = CSng(distanzadaP1)
            strut.HDaTerra = CSng(HDaTerra)
            ' idDb is always paired with the fixed table tag "KF".
            strut.idDb = idDB
            strut.TabellaDB = "KF"
            strut.Spessore = CSng(S)
            '
            ' Imposta layer e livello
            '
            strut.Grafica.Layer = cLayerFinestre
            ' The livello index must be valid, because the level's name is read here before the
            ' window is added.
            strut.Grafica.Livello = Me.Livelli(livello).Nome
            strut.H = CSng(H)
            strut.Lunghezza = CSng(L)

            '
            ' aggiungilo alla lista deli elementi grafici del livello
            '
            Me.Livelli.Item(livello).Strutture.Add(strut)
            ' The window is appended to the given level, which need not be the level that holds
            ' its parent.
            Return strut


        End Function

        ''' <summary>
        ''' Works like Comando_Aggiungi_Finestra but creates an E_VELUX structure and also stores an
        ''' outline. punti must not be Nothing, because it is enumerated before any other field is
        ''' set.
        ''' </summary>
        Public Function Comando_Aggiungi_FinestraSuperficiale(
                                              livello As Integer,
                                              nome As String,
                                              GUIDMadre As String,
                                              distanzadaP1 As Double,
                                              idDB As Integer,
                                              U As Double,
                                              Verso As String,
                                              H As Double,
                                              L As Double,
                                              HDaTerra As Double,
                                              S As Double,
                                              punti As List(Of PointF)) As Struttura

            ' The zero-size check happens before punti is read, so a zero height or width returns
            ' Nothing even when punti is Nothing.
            If H = 0 Or L = 0 Then Return Nothing
            '
            ' se non era stata inserita lo spessore della nicchia imposta di default
            '
            If S = 0 Then S = 0.3
            '
            ' stessa operazione si effettua se non era stato definito il verso
            '
            If Verso = "" Then Verso = cVersoEsterno
            '
            ' definisci il tipo di finestra
            '
            Dim strut As New Struttura
            strut.Grafica = New Primitiva(Primitiva.ETIPO.FINESTRA)
            ' The primitive is still of type FINESTRA. Only Tipo marks this structure as E_VELUX,
            ' and creaListe puts both kinds into listaFinestre.
            strut.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_VELUX

            ' The outline points are copied one by one without decimaPoligono or an area check,
            ' unlike rooms and zones.
            For i As Integer = 0 To punti.Count - 1
                Dim ponti As New System.Drawing.PointF(punti.Item(i).X, punti.Item(i).Y)
                strut.Grafica.Punti.Add(ponti)

            Next

            strut.U = CSng(U)
            strut.GUIDMadre = GUIDMadre
            strut.Verso = Verso
            strut.Finestra_Allineamento = Struttura.E_TIPO_ALLINEAMENTO_FINESTRA.MEZZERIA
            strut.DistanzadaP1 = CSng(distanzadaP1)
            strut.HDaTerra = CSng(HDaTerra)
            strut.idDb = idDB
            strut.TabellaDB = "KF"
            strut.Spessore = CSng(S)
            '
            ' Imposta layer e livello
            '
            strut.Grafica.Layer = cLayerFinestre
            strut.Grafica.Livello = Me.Livelli(livello).Nome
            strut.H = CSng(H)
            strut.Lunghezza = CSng(L)

            '
            ' aggiungilo alla lista deli elementi grafici del livello
            '
            Me.Livelli.Item(livello).Strutture.Add(strut)
            ' Returns the stored instance. No creaListe index includes it until creaListe is
            ' called again.
            Return strut


        End Function


    End Class
End Namespace
