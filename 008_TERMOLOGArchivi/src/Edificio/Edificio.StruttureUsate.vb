' Works out the automatic shading obstructions of an outward-facing structure and stores them as
' Aggetto entries on that structure. It also loads and saves the default naming seeds in a text
' file, and builds a dictionary of the database structures in use so that the Strutt*Usata queries
' can check ids against it. The rest are helpers: room-group lookups, removal of central plants
' and systems by state, and filtering or removal of pipes by zone and branch. The query functions
' read the dictionary that CostruisciDizionarioStruttureUsate last built, so that method must run
' first. Every method uses On Error Resume Next, so a failing statement is skipped and execution
' carries on with the next one.
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Computi.UT_Struttura
Imports TERMOLOG.Strumenti
Imports WW.Math
Imports WW.Math.Geometry

Namespace Edificio
Partial Public Class Edificio

    ''' <summary>
    ''' Rebuilds the automatic obstructions of struDaOmbregg in two passes. The first pass goes
    ''' through every level's obstruction structures and adds one Aggetto for each obstruction that
    ''' gives a non-zero angle. The second pass follows an outgoing segment and looks for the first
    ''' facing wall, going from the top level down to livellomuro. MaxAngoloOstruzTotale carries the
    ''' largest obstruction angle into the wall pass.
    ''' </summary>
    Public Sub CalcolaOstruzioni(ByVal struDaOmbregg As Struttura, ByVal nomelogger As String, ByVal livellomuro As Integer)
        On Error Resume Next

        ' Only a structure that accepts overhangs, has a room GUID and whose Verso equals
        ' "esterno" (case ignored, current culture) gets past these checks. Any other structure
        ' keeps its existing aggetti untouched.
        If struDaOmbregg Is Nothing OrElse Not struDaOmbregg.AccettaAggetto Then Exit Sub
        If struDaOmbregg.GUIDLocale = "" OrElse struDaOmbregg.Verso = "" Then Exit Sub
        If Not struDaOmbregg.Verso.Equals("esterno", StringComparison.CurrentCultureIgnoreCase) Then Exit Sub

        Dim poly As New Polygon2D
        Dim stru As Struttura = struDaOmbregg

        Dim quotaobliqua As Single 'quota obliqua del punto medio della struttura
        Dim distanzaobliqua As Single 'distanza obliqua dal punto medio della parete all'ostacolo
        Dim quotain As Single 'quota altezza ostacolo
        Dim quotaout As Single 'quota inizio ostacolo (piano reale)
        Dim SingoloAngoloOstruz As Single 'angolo per ogni singola ostruzione
        Dim MaxAngoloOstruz As Single 'angolo incrementato per ogni aggetto
        Dim MinAngoloOstruz As Single ' angolo decrementato per ogni aggetto
        Dim MaxAngoloOstruzTotale As Single 'angolo massimo delle ostruzioni trovate
        Dim XMedioOstruz As Single
        Dim YMedioOstruz As Single
        Dim PuntoMedioOstruz As Point3D
        Dim nuovoAggetto As Aggetto
        Dim struOstruzione As Struttura
        Dim maxQuotaMuro As Single
        Dim AltezzaMuroOstaD As Single
        Dim TrovatoMuro As Boolean
        Dim distanzaMuro As Single
        Dim MuroStruttura As Struttura

        Dim dist As Double

        'cerci le ostruzioni interne e esterne:
        Dim ord As Single = 0

        'calcolo il punto medio e la quota della struttura
        Dim idMuro As Integer = livellomuro
        ' The Z of the returned midpoint is used below as the height of the point being shaded,
        ' and its X/Y as the end of the centroid segment.
        PuntoMedioOstruz = GetPuntoMedioStruttura(stru, ord, idMuro)
        TrovatoMuro = False

        'cancello ostruzioni gia presenti per struttura
        struDaOmbregg.Proprietà.GliAggetti.RemoveAll(Function(ele) ele.Automatico AndAlso ele.tipo_Apporto = Aggetto.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA)
        struDaOmbregg.Proprietà.GliAggetti.RemoveAll(Function(ele) ele.Automatico AndAlso ele.tipo_Apporto = Aggetto.e_TIPOAPPORTO.ALBERO)

        ' The obstruction structures of every level are checked, whatever the level of the shaded
        ' structure.
        For j As Integer = 0 To Me.Livelli.Count - 1

            For Each idOstru As Integer In Livelli(j).Strutture.ListaOSTRUZIONI

                struOstruzione = Livelli(j).Strutture.Item(idOstru)

                ' QuoteLibere picks the reference for the point height. With free heights, Z is
                ' measured from the structure's own level quota. Otherwise it is measured from
                ' that level's quota taken relative to level 0.
                If ClGlobal.edificio.QuoteLibere Then
                    'relativo piano reale
                    quotaobliqua = PuntoMedioOstruz.Z - Me.Livelli(struDaOmbregg.IdLivello).Quota

                Else
                    'relativo piano muro
                    quotaobliqua = PuntoMedioOstruz.Z - (Me.Livelli(struDaOmbregg.IdLivello).Quota - Me.Livelli(0).Quota)

                End If

                'altezza ostru relativa al piano muro
                quotain = Me.Livelli(j).Quota - Me.Livelli(0).Quota + struOstruzione.Altezza
                'altezza muro relativa al piano muro
                quotaout = Me.Livelli(struDaOmbregg.IdLivello).Quota - Me.Livelli(0).Quota

                'calcolo della differenza tra quota del punto e quota ostruzione relativa al piano muro
                'se positivo in corrispondenza della difesa ho il muro senza la necessita del'ouverhango
                'se negativo in corrispondenza della difesa posso avere ouverhango 

                If quotaobliqua - (quotain - quotaout) > 0 Then
                    ' The point is higher than the obstacle top, so there is no shading and the
                    ' code moves on to the next obstruction.
                    distanzaobliqua = 0
                    GoTo nocalcolo
                Else
                    ' The obstacle rises above the point. For example, with level 0 at quota 0,
                    ' the wall's level at quota 3, an obstacle of height 10 on level 0 and
                    ' quotaobliqua 1.5: quotain=10 and quotaout=3, so distanzaobliqua = 10-3-1.5 =
                    ' 5.5.
                    distanzaobliqua = quotain - quotaout - quotaobliqua
                End If

                'calcolo il punto medio della parete
                Select Case struDaOmbregg.Tipo

                    ' Walls use PuntoEsterno as the reference for the angle test.
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE, Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA
                        XMedioOstruz = struDaOmbregg.PuntoEsterno.X
                        YMedioOstruz = struDaOmbregg.PuntoEsterno.Y
                    ' Doors and windows use their midpoint as the reference.
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA, Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA
                        'caso della finestra/porta
                        XMedioOstruz = struDaOmbregg.PuntoMedio.X
                        YMedioOstruz = struDaOmbregg.PuntoMedio.Y

                    ' Floors, ceilings and roofs set no new reference point but still go on to the
                    ' angle test.
                    Case Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO, Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO, Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA

                    Case Else
                        ' Any other structure type is skipped for this obstruction.
                        GoTo nocalcolo
                End Select

                Dim DiffVettore As New Vector2D(0, 0)
                Dim artVettore As Vector2D

                Dim punPoli As Point2D
                Dim mioSegmento As Segment2D
                Dim distanzap3r As Double


                ' One polygon instance is reused for every obstruction, so it is emptied before
                ' the outline is copied in.
                poly.Clear()

                ' For each outline vertex, the loop adds the vertex to the polygon, forms the
                ' vector from the reference point to it, and takes its angle to the outward normal
                ' in degrees. It also adds the vector to a running sum and keeps the smallest and
                ' largest angle seen.
                For i As Integer = 0 To struOstruzione.Grafica.Punti.Count - 1
                    poly.Add(New Point2D(struOstruzione.Grafica.Punti(i).X, struOstruzione.Grafica.Punti(i).Y))

                    artVettore = New Vector2D(struOstruzione.Grafica.Punti(i).X - XMedioOstruz, struOstruzione.Grafica.Punti(i).Y - YMedioOstruz)
                    SingoloAngoloOstruz = Vector2D.GetAngle(artVettore, struDaOmbregg.VersoreEsterno) * 180 / 3.14
                    DiffVettore = Vector2D.Add(artVettore, DiffVettore)

                    If (i = 0 Or (MaxAngoloOstruz < SingoloAngoloOstruz)) Then MaxAngoloOstruz = SingoloAngoloOstruz
                    If (i = 0 Or (MinAngoloOstruz > SingoloAngoloOstruz)) Then MinAngoloOstruz = SingoloAngoloOstruz

                Next

                DiffVettore.Normalize()

                ' The product of the extreme angles is at or below zero when they differ in sign
                ' or one of them is zero. The positive dot product means the summed direction to
                ' the vertices points to the outer side. Both conditions must hold for the
                ' obstruction to count.
                If (MaxAngoloOstruz * MinAngoloOstruz) <= 0 And Vector2D.DotProduct(struDaOmbregg.VersoreEsterno, DiffVettore) > 0 Then

                    ' A segment runs from the obstacle centroid to the structure midpoint. The
                    ' value that IntersecaPoligono leaves in dist is taken off the centroid
                    ' distance below, which gives the horizontal gap to the obstacle.
                    punPoli = poly.GetCentroid.Value
                    mioSegmento = New Segment2D(punPoli.X, punPoli.Y, PuntoMedioOstruz.X, PuntoMedioOstruz.Y)

                    struOstruzione.IntersecaPoligono(mioSegmento, dist, 0, Nothing, 0)


                    'analisi punti intersezione
                    distanzap3r = dist

                    'misuro il primo punto che incontro sulla superficie dell'aggetto intercettata 


                    SingoloAngoloOstruz = CDbl((Math.Atan((distanzaobliqua) / (Math.Sqrt(Math.Pow(punPoli.X - PuntoMedioOstruz.X, 2) + Math.Pow(punPoli.Y - PuntoMedioOstruz.Y, 2)) - distanzap3r)) * 180 / Math.PI).ToString("0"))


                    ' The angle is atan(height over gap), rounded to a whole degree through
                    ' ToString("0"). With a centroid distance of 12, dist 2 and distanzaobliqua
                    ' 5.5, atan(5.5/10) ≈ 28.8°, stored as 29. A zero angle adds no entry.
                    If Not SingoloAngoloOstruz = 0 Then
                        If SingoloAngoloOstruz > MaxAngoloOstruzTotale Then MaxAngoloOstruzTotale = SingoloAngoloOstruz


                        nuovoAggetto = New Aggetto()

                        ' Obstacles drawn as trees become ALBERO and all others
                        ' OSTRUZIONE_ESTERNA. The entry keeps the angle in x_1, the horizontal gap
                        ' in x_2 and the height above the point in x_3.
                        nuovoAggetto.tipo_Apporto = IIf(struOstruzione.Grafica.IlTipo = Primitiva.ETIPO.ALBERO, Aggetto.e_TIPOAPPORTO.ALBERO, Aggetto.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA)
                        nuovoAggetto.descrizione = struOstruzione.Nome
                        nuovoAggetto.x_1 = SingoloAngoloOstruz
                        nuovoAggetto.x_2 = Math.Sqrt(Math.Pow(punPoli.X - PuntoMedioOstruz.X, 2) + Math.Pow(punPoli.Y - PuntoMedioOstruz.Y, 2)) - distanzap3r
                        nuovoAggetto.x_3 = distanzaobliqua
                        nuovoAggetto.datiGeo = True

                        ' The obstacle's consider index and flag are copied from the obstruction
                        ' structure.
                        nuovoAggetto.indexConsideraOstacolo = struOstruzione.indexConsideraOstacolo
                        nuovoAggetto.consideraOstacolo = struOstruzione.ConsideraOstacolo


                        ' The fresh GUID and the Automatico flag let the RemoveAll calls above
                        ' drop this entry on the next recomputation.
                        nuovoAggetto.GUID = System.Guid.NewGuid.ToString
                        nuovoAggetto.Automatico = True

                        struDaOmbregg.Proprietà.GliAggetti.Add(nuovoAggetto)
                    End If

                End If
nocalcolo:
            Next

        Next

        ' One instance serves the wall pass. A later accepted wall overwrites the fields of this
        ' same object.
        nuovoAggetto = New Aggetto()

        Dim IntersecaMuroApp As Boolean = False
        ' The outgoing segment of length 1000 from the structure is the ray tested against the
        ' wall outlines.
        Dim sego As Segment2D = struDaOmbregg.SegmentoUscente(1000)

        'cerco il primo muro intercettato, dal livello piu alto
        For idPiano As Integer = Me.Livelli.Count - 1 To livellomuro Step -1

            ' Levels are scanned from the top down to livellomuro. The loop stops after the first
            ' level where a wall was accepted.
            For Each idStrut As Integer In Livelli(idPiano).Strutture.ListaMURI

                'la struttura stessa non viene presa
                MuroStruttura = Livelli(idPiano).Strutture.Item(idStrut)
                ' The wall that the structure belongs to (GUIDMadre) would always intersect its
                ' own ray, so it is skipped.
                If struDaOmbregg.GUIDMadre = MuroStruttura.GUID Then Continue For

                ' Walls whose hit lies within 3 units of the structure are ignored.
                If MuroStruttura.IntersecaPoligonoMuro(sego, distanzaMuro, 0) Then

                    If Math.Abs(distanzaMuro) > 3 Then

                        ' A wall is accepted only if its outward normal is within 45° of parallel
                        ' or antiparallel to the structure's normal. For example, 170° gives
                        ' |180-170| = 10 and passes, while 90° fails both tests.
                        Dim angolo As Single = Vector2D.GetAngle(struDaOmbregg.VersoreEsterno, MuroStruttura.VersoreEsterno) * 180 / Math.PI
                        If Math.Abs(angolo) < 45 Or (Math.Abs(180 - Math.Abs(angolo)) < 45) Then

                            ' The midpoint of the first two graphic points sets where the top
                            ' height of the intercepted wall stack is sampled.
                            XMedioOstruz = (struDaOmbregg.Grafica.Punti(0).X + struDaOmbregg.Grafica.Punti(1).X) / 2
                            YMedioOstruz = (struDaOmbregg.Grafica.Punti(0).Y + struDaOmbregg.Grafica.Punti(1).Y) / 2

                            maxQuotaMuro = GetHMaxMuroAtPunto(XMedioOstruz, YMedioOstruz, idPiano)
                            AltezzaMuroOstaD = maxQuotaMuro - PuntoMedioOstruz.Z
                            ' For example, a wall top of 9 with the point at Z 1.5 gives 7.5. At
                            ' distance 6 this is atan(1.25) ≈ 51.3°, stored as 51.
                            SingoloAngoloOstruz = CDbl((Math.Atan(AltezzaMuroOstaD / distanzaMuro) * 180 / Math.PI).ToString("0"))

                            ' A wall is kept only if its angle beats every angle found so far,
                            ' including the obstructions, and both its height and its distance are
                            ' positive.
                            If SingoloAngoloOstruz > MaxAngoloOstruzTotale And AltezzaMuroOstaD > 0 And distanzaMuro > 0.01 Then
                                IntersecaMuroApp = True
                                MaxAngoloOstruzTotale = SingoloAngoloOstruz
                                nuovoAggetto.tipo_Apporto = Aggetto.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                                nuovoAggetto.descrizione = String.Format("{0} - {1}", MuroStruttura.Codice, Livelli(idPiano).Nome)
                                nuovoAggetto.x_1 = SingoloAngoloOstruz
                                nuovoAggetto.x_2 = distanzaMuro
                                nuovoAggetto.x_3 = AltezzaMuroOstaD
                                nuovoAggetto.datiGeo = True
                                ' Wall entries always get consider index and flag 0, unlike
                                ' obstruction entries, which copy them from the structure.
                                nuovoAggetto.indexConsideraOstacolo = 0
                                nuovoAggetto.consideraOstacolo = 0

                                nuovoAggetto.GUID = System.Guid.NewGuid.ToString
                                TrovatoMuro = True
                                nuovoAggetto.Automatico = True

                                struDaOmbregg.Proprietà.GliAggetti.Add(nuovoAggetto)
                            End If
                        End If
                    End If
                End If
            Next

            'se esco dal ciclo per trovato vuol dire che ho trovato il primo muro
            If TrovatoMuro Then
                ' Once a level yields an accepted wall, the lower levels are not scanned.
                Exit For
            End If
        Next

        If IntersecaMuroApp = True Then
            If Not MaxAngoloOstruzTotale = 0 Then nuovoAggetto.Automatico = True : struDaOmbregg.Proprietà.GliAggetti.Add(nuovoAggetto)
        End If

    End Sub

    ''' <summary>
    ''' Scans levels from pianoPartenza upwards and the structures of each level in order. The first
    ''' structure whose PuntoNelMuro contains (x,y) supplies the height that GetPuntoMedioStruttura
    ''' leaves in Quotaout, and that height is returned. If no structure contains the point, or
    ''' pianoPartenza is past the last level, the function returns 0.
    ''' </summary>
    Public Function GetHMaxMuroAtPunto(ByVal x As Single, ByVal y As Single, ByVal pianoPartenza As Integer) As Single
        On Error Resume Next

        Dim Quotaout As Single

        For i As Integer = pianoPartenza To Me.Livelli.Count - 1
            For j As Integer = 0 To Me.Livelli(i).Strutture.Count - 1
                If Me.Livelli(i).Strutture(j).PuntoNelMuro(x, y) Then
                    'Quota muri in riferimento alla quota 0 
                    Me.GetPuntoMedioStruttura(Me.Livelli(i).Strutture(j), Quotaout, i)
                    Return Quotaout
                End If
            Next
        Next

        Return Quotaout
    End Function

    ''' <summary>
    ''' Ricalcola i progressivi e i codici di livelli, muri e vani
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CalcolaCodici()
        ' Any error raised while the codes are regenerated is swallowed, and the method returns
        ' normally.
        On Error Resume Next

        Me.Livelli.RiGeneraCodici()
    End Sub

    ''' <summary>
    ''' Reads default_nomi.txt from the INI folder and splits it on "|". The first three pieces
    ''' become the level, wall and UI seeds in that order, so "A|B|C" sets all three. Missing pieces
    ''' leave the current seeds, and extra pieces are ignored.
    ''' </summary>
    Private Sub CaricaNomi()
        On Error Resume Next

        Dim nomeFileInput As String = Path.Combine(Programma.Folder_INI, "default_nomi.txt")
        If File.Exists(nomeFileInput) Then
            Dim letto As String = File.ReadAllText(nomeFileInput)
            Dim enfasi As String() = letto.Split("|")
            If enfasi.Length > 0 Then
                Me.Seme_Livello = enfasi(0)
            End If

            If enfasi.Length > 1 Then
                Me.Seme_Pareti = enfasi(1)
            End If

            If enfasi.Length > 2 Then
                Me.Seme_UI = enfasi(2)
            End If
        End If

        ' The loaded flag is set even when the file is absent.
        pNomiDefaultCaricati = True

    End Sub


    ''' <summary>
    ''' Writes the three seeds joined by "|" in the order CaricaNomi reads them back. A seed that
    ''' contains "|" would therefore split into extra fields on reload.
    ''' </summary>
    Public Sub SalvaNomi()
        On Error Resume Next

        Dim nomeFileInput As String = Path.Combine(Programma.Folder_INI, "default_nomi.txt")
        If File.Exists(nomeFileInput) Then
            File.Delete(nomeFileInput)
        End If

        Dim sb As New StringBuilder
        sb.Append(Me.Seme_Livello)
        sb.Append("|")
        sb.Append(Me.Seme_Pareti)
        sb.Append("|")
        sb.Append(Me.Seme_UI)


        File.WriteAllText(nomeFileInput, sb.ToString)


    End Sub

    ''' <summary>
    ''' Replaces the dictionary on every call. Each key is a lowercase TabellaDB and its value lists
    ''' the distinct idDb values found. Only structures flagged isStruttura with a non-empty table
    ''' are counted. For example, two items from table "KA" with id 5 and one with id 7 give {"ka":
    ''' [5, 7]}.
    ''' </summary>
    Public Sub CostruisciDizionarioStruttureUsate()
        On Error Resume Next

        DizionarioStruttureUsate = New Dictionary(Of String, List(Of Integer))

        Dim serie As String
        Dim id As Integer

        For i As Integer = 0 To Me.Livelli.Count - 1
            For j As Integer = 0 To Me.Livelli(i).Strutture.Count - 1
                Dim s = Me.Livelli(i).Strutture(j)
                If s.isStruttura AndAlso s.TabellaDB <> "" Then
                    serie = s.TabellaDB.ToLower
                    id = s.idDb
                    If Not DizionarioStruttureUsate.ContainsKey(serie) Then
                        DizionarioStruttureUsate.Add(serie, New List(Of Integer))
                    End If

                    If Not DizionarioStruttureUsate(serie).Contains(id) Then
                        DizionarioStruttureUsate(serie).Add(id)
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' An opaque structure id counts as used if it appears under either the "ka" or the "ks" table
    ''' key. Ids are only compared within those keys.
    ''' </summary>
    Public Function StrutturaOpacaUsata(ByVal id As Integer) As Boolean
        On Error Resume Next

        If DizionarioStruttureUsate.ContainsKey("ka") Then
            If DizionarioStruttureUsate("ka").Contains(id) Then
                Return True
            End If
        End If
        If DizionarioStruttureUsate.ContainsKey("ks") Then
            If DizionarioStruttureUsate("ks").Contains(id) Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Checks the id only against the "kf" key of the dictionary.
    ''' </summary>
    Public Function StruturaFinestraUsata(ByVal id As Integer) As Boolean
        On Error Resume Next

        If DizionarioStruttureUsate.ContainsKey("kf") Then
            If DizionarioStruttureUsate("kf").Contains(id) Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Checks the id only against the "kz" key.
    ''' </summary>
    Public Function StruturaPrecalcolataUsata(ByVal id As Integer) As Boolean
        On Error Resume Next

        If DizionarioStruttureUsate.ContainsKey("kz") Then
            If DizionarioStruttureUsate("kz").Contains(id) Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Checks the id only against the "kt" key.
    ''' </summary>
    Public Function StruturaPonteUsata(ByVal id As Integer) As Boolean
        On Error Resume Next

        If DizionarioStruttureUsate.ContainsKey("kt") Then
            If DizionarioStruttureUsate("kt").Contains(id) Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Checks the id only against the "kp" key.
    ''' </summary>
    Public Function StruturaTerrenoUsata(ByVal id As Integer) As Boolean
        On Error Resume Next

        If DizionarioStruttureUsate.ContainsKey("kp") Then
            If DizionarioStruttureUsate("kp").Contains(id) Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Linear search that returns the first group whose guid equals _guid. It returns Nothing when
    ''' the collection is Nothing or no group matches.
    ''' </summary>
    Public Function GruppiLocali_Get(ByVal _guid As String) As gruppoLocali
        On Error Resume Next

        If Me.GruppiLocali IsNot Nothing Then
            For i As Integer = 0 To Me.GruppiLocali.Count - 1
                If Me.GruppiLocali.Item(i).guid = _guid Then
                    Return Me.GruppiLocali.Item(i)
                End If
            Next
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Restituisce il gruppo che ha capofila il locale _guid o Nothing
    ''' </summary>
    ''' <param name="_guid"></param>
    ''' <returns></returns>
    Public Function GruppiLocali_GetFromLeader(ByVal _guid As String) As gruppoLocali
        ' The leader of a group is the first GUID in its lista. Only that element is compared, so
        ' a room that appears further down a group's lista does not match.
        On Error Resume Next

        If Me.GruppiLocali IsNot Nothing Then
            For i As Integer = 0 To Me.GruppiLocali.Count - 1
                If Me.GruppiLocali.Item(i).lista.Item(0) = _guid Then
                    Return Me.GruppiLocali.Item(i)
                End If
            Next
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns True as soon as the room GUID appears anywhere in any group's lista.
    ''' </summary>
    Public Function GruppiLocali_LocaleImpegnato(ByVal guidlocale As String) As Boolean
        On Error Resume Next

        If Me.GruppiLocali IsNot Nothing Then
            For i As Integer = 0 To Me.GruppiLocali.Count - 1
                If Me.GruppiLocali(i).lista.Contains(guidlocale) Then Return True
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Collects the group names in first-seen order, walking the levels and structures in order.
    ''' Grafica.Gruppo holds names separated by ";", so "A;B" and "B;C" give A, B, C. Structures
    ''' with an empty Gruppo are skipped.
    ''' </summary>
    Public Function Gruppi_GetLista() As List(Of String)
        On Error Resume Next

        Dim nomiGruppo As String()
        Dim listagruppi As New List(Of String)
        For i As Integer = 0 To Me.Livelli.Count - 1
            For j As Integer = 0 To Me.Livelli(i).Strutture.Count - 1

                If Me.Livelli(i).Strutture(j).Grafica.Gruppo <> "" Then
                    nomiGruppo = Me.Livelli(i).Strutture(j).Grafica.Gruppo.Split(";")
                Else
                    Continue For
                End If
                For k As Integer = 0 To nomiGruppo.Length - 1
                    If Not listagruppi.Contains(nomiGruppo(k)) Then
                        listagruppi.Add(nomiGruppo(k))
                    Else
                        'quesro pu essere un gruppo con lo stesso nome
                        GoTo successivo
                    End If
successivo:
                Next

            Next
        Next

        Return listagruppi
    End Function


    ''' <summary>
    ''' Walks the list backwards so that RemoveAt does not shift the items still to be visited. A
    ''' plant is removed only when both its state and its service match.
    ''' </summary>
    Public Sub Remove_CentraliTermiche(STATO As String, Servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica)
        On Error Resume Next

        For i As Integer = Me.CentraliTermiche.Count - 1 To 0 Step -1
            If Me.CentraliTermiche.Item(i).Stato = STATO And Me.CentraliTermiche.Item(i).Servizio = Servizio Then
                Me.CentraliTermiche.RemoveAt(i)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same backward removal, but every plant in the given state goes, whatever its service.
    ''' </summary>
    Public Sub Remove_CentraliTermiche(STATO As String)
        On Error Resume Next

        For i As Integer = Me.CentraliTermiche.Count - 1 To 0 Step -1
            If Me.CentraliTermiche.Item(i).Stato = STATO Then
                Me.CentraliTermiche.RemoveAt(i)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Backward removal of the C systems whose state matches.
    ''' </summary>
    Public Sub Remove_SistemiImpiantistici_C(STATO As String)
        On Error Resume Next

        For i As Integer = Me.SistemiImpiantistici_C.Count - 1 To 0 Step -1
            If Me.SistemiImpiantistici_C.Item(i).Stato = STATO Then
                Me.SistemiImpiantistici_C.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Backward removal of the W systems whose state matches.
    ''' </summary>
    Public Sub Remove_SistemiImpiantistici_W(STATO As String)
        On Error Resume Next

        For i As Integer = Me.SistemiImpiantistici_W.Count - 1 To 0 Step -1
            If Me.SistemiImpiantistici_W.Item(i).Stato = STATO Then
                Me.SistemiImpiantistici_W.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Backward removal of the H systems whose state matches.
    ''' </summary>
    Public Sub Remove_SistemiImpiantistici_H(STATO As String)
        On Error Resume Next

        For i As Integer = Me.SistemiImpiantistici_H.Count - 1 To 0 Step -1
            If Me.SistemiImpiantistici_H.Item(i).Stato = STATO Then
                Me.SistemiImpiantistici_H.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A pipe is removed when GUID_appartenenza equals the integer zone id and
    ''' GUID_Ramificazione_2013 equals the branch GUID. The service picks the H or C terziario list.
    ''' Removal runs backwards to keep the indexes valid.
    ''' </summary>
    Public Sub Remove_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(Servizio As ClGlobal.E_SERVIZIO, ID_ZR As Integer, GUID_Ram As String)
        On Error Resume Next

        Select Case Servizio
            Case ClGlobal.E_SERVIZIO.H
                For i As Integer = Me.Tubazioni_ACQUA_Terziario_H.Count - 1 To 0 Step -1
                    If Me.Tubazioni_ACQUA_Terziario_H.Item(i).GUID_appartenenza = ID_ZR And Me.Tubazioni_ACQUA_Terziario_H.Item(i).GUID_Ramificazione_2013 = GUID_Ram Then
                        Me.Tubazioni_ACQUA_Terziario_H.RemoveAt(i)
                    End If
                Next


            Case ClGlobal.E_SERVIZIO.W


            Case ClGlobal.E_SERVIZIO.C
                For i As Integer = Me.Tubazioni_ACQUA_Terziario_C.Count - 1 To 0 Step -1
                    If Me.Tubazioni_ACQUA_Terziario_C.Item(i).GUID_appartenenza = ID_ZR And Me.Tubazioni_ACQUA_Terziario_C.Item(i).GUID_Ramificazione_2013 = GUID_Ram Then
                        Me.Tubazioni_ACQUA_Terziario_C.RemoveAt(i)
                    End If
                Next
        End Select
    End Sub


    ''' <summary>
    ''' Gathers the pipes that match both the zone id and the branch GUID into a new collection. The
    ''' collection is empty when nothing matches.
    ''' </summary>
    Public Function Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(Servizio As ClGlobal.E_SERVIZIO, ID_ZR As Integer, GUID_Ram As String) As clCollezioneTubazioni
        On Error Resume Next

        Dim ris As New clCollezioneTubazioni

        Select Case Servizio
            Case ClGlobal.E_SERVIZIO.H
                For Each tub As clTubazione In Me.Tubazioni_ACQUA_Terziario_H
                    If tub.GUID_appartenenza = ID_ZR And tub.GUID_Ramificazione_2013 = GUID_Ram Then
                        ris.Add(tub)
                    End If
                Next


            Case ClGlobal.E_SERVIZIO.W


            Case ClGlobal.E_SERVIZIO.C
                For Each tub As clTubazione In Me.Tubazioni_ACQUA_Terziario_C
                    If tub.GUID_appartenenza = ID_ZR And tub.GUID_Ramificazione_2013 = GUID_Ram Then
                        ris.Add(tub)
                    End If
                Next

        End Select

        Return ris

    End Function


    ''' <summary>
    ''' Like the branch-filtered query, but matches on the zone id alone, so it returns the pipes of
    ''' every branch of that zone.
    ''' </summary>
    Public Function Get_Tubazioni_ACQUA_Terziario_di_ZR_TutteLeRam(Servizio As ClGlobal.E_SERVIZIO, ID_ZR As Integer) As clCollezioneTubazioni
        On Error Resume Next

        Dim ris As New clCollezioneTubazioni

        Select Case Servizio
            Case ClGlobal.E_SERVIZIO.H
                For Each tub As clTubazione In Me.Tubazioni_ACQUA_Terziario_H
                    If tub.GUID_appartenenza = ID_ZR Then
                        ris.Add(tub)
                    End If
                Next


            Case ClGlobal.E_SERVIZIO.W


            Case ClGlobal.E_SERVIZIO.C
                For Each tub As clTubazione In Me.Tubazioni_ACQUA_Terziario_C
                    If tub.GUID_appartenenza = ID_ZR Then
                        ris.Add(tub)
                    End If
                Next

        End Select

        Return ris

    End Function

    ''' <summary>
    ''' The air pipes match on GUID_Ramificazione, not on the _2013 field that the water pipes use.
    ''' Only the H and C lists are walked.
    ''' </summary>
    Public Sub Remove_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(Servizio As ClGlobal.E_SERVIZIO, ID_ZR As Integer, GUID_Ram As String)
        On Error Resume Next

        Select Case Servizio
            Case ClGlobal.E_SERVIZIO.H
                For i As Integer = Me.Tubazioni_ARIA_Utenza_Secondario_H.Count - 1 To 0 Step -1
                    If Me.Tubazioni_ARIA_Utenza_Secondario_H.Item(i).GUID_appartenenza = ID_ZR And Me.Tubazioni_ARIA_Utenza_Secondario_H.Item(i).GUID_Ramificazione = GUID_Ram Then
                        Me.Tubazioni_ARIA_Utenza_Secondario_H.RemoveAt(i)
                    End If
                Next

            Case ClGlobal.E_SERVIZIO.C
                For i As Integer = Me.Tubazioni_ARIA_Utenza_Secondario_C.Count - 1 To 0 Step -1
                    If Me.Tubazioni_ARIA_Utenza_Secondario_C.Item(i).GUID_appartenenza = ID_ZR And Me.Tubazioni_ARIA_Utenza_Secondario_C.Item(i).GUID_Ramificazione = GUID_Ram Then
                        Me.Tubazioni_ARIA_Utenza_Secondario_C.RemoveAt(i)
                    End If
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Each of H, W and C has its own water pipe list. Each list is cleared backwards of the pipes
    ''' that match both the zone id and the branch GUID.
    ''' </summary>
    Public Sub Remove_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(Servizio As ClGlobal.E_SERVIZIO, ID_ZR As Integer, GUID_Ram As String)
        On Error Resume Next

        Select Case Servizio
            Case ClGlobal.E_SERVIZIO.H
                For i As Integer = Me.Tubazioni_ACQUA_Utenza_Secondario_H.Count - 1 To 0 Step -1
                    If Me.Tubazioni_ACQUA_Utenza_Secondario_H.Item(i).GUID_appartenenza = ID_ZR And Me.Tubazioni_ACQUA_Utenza_Secondario_H.Item(i).GUID_Ramificazione_2013 = GUID_Ram Then
                        Me.Tubazioni_ACQUA_Utenza_Secondario_H.RemoveAt(i)
                    End If
                Next

            Case ClGlobal.E_SERVIZIO.W
                For i As Integer = Me.Tubazioni_ACQUA_Utenza_Secondario_W.Count - 1 To 0 Step -1
                    If Me.Tubazioni_ACQUA_Utenza_Secondario_W.Item(i).GUID_appartenenza = ID_ZR And Me.Tubazioni_ACQUA_Utenza_Secondario_W.Item(i).GUID_Ramificazione_2013 = GUID_Ram Then
                        Me.Tubazioni_ACQUA_Utenza_Secondario_W.RemoveAt(i)
                    End If
                Next

            Case ClGlobal.E_SERVIZIO.C
                For i As Integer = Me.Tubazioni_ACQUA_Utenza_Secondario_C.Count - 1 To 0 Step -1
                    If Me.Tubazioni_ACQUA_Utenza_Secondario_C.Item(i).GUID_appartenenza = ID_ZR And Me.Tubazioni_ACQUA_Utenza_Secondario_C.Item(i).GUID_Ramificazione_2013 = GUID_Ram Then
                        Me.Tubazioni_ACQUA_Utenza_Secondario_C.RemoveAt(i)
                    End If
                Next
        End Select
    End Sub

End Class
End Namespace
