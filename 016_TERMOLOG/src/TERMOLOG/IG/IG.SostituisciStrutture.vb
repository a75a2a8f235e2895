' Replaces one kind of building element with another on every level of the drawn building. Each
' matching element gets a new database id and thickness, and some kinds also get a new length,
' height or colour. Walls and glass walls that belong to a room are rebuilt around their new
' thickness. Corners shared with neighbouring walls, windows hosted in them, thermal bridges and
' floor or roof outlines are then moved to follow. Each level goes through three steps: guide
' segments of the walls that stay are gathered, matching elements are filtered and changed, and
' after wall intersections are recomputed, dependent points are snapped to the new outlines. An
' undo snapshot taken at the start is dropped when nothing was replaced, and room recognition may
' run at the end.
Imports WW.Cad.Math
Imports WW.Math
Imports WW.Math.Geometry
Imports WW.Cad.Drawing
Imports TERMOLOG.CAD
Imports TERMOLOG.IG.GestioneImmagineGrafica
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Altro
Imports IVL.CONN
Imports System.Drawing.Drawing2D
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Database
Imports Bralerex.XCAD2D
Imports TERMOLOG.Strumenti.ClDatabase
Imports TERMOLOG.Strumenti.ClStrumenti
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Drawing.Text
Imports System.Math
Imports System.Data.Common
Imports WW.Cad.Model
Imports TERMOLOG.IG.GestioneContextMenuStrip
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.XModelli
Imports Newtonsoft.Json
Imports RensaTra


Namespace TERMOLOG.IG
    Partial Public Class IG
        Inherits System.Windows.Forms.UserControl

#Region "Interventi"

        ''' <summary>
        ''' Returns how many elements got new data, summed over all levels. idPrima is the id being
        ''' replaced: walls match only when it is positive, glass only when it is negative, and then
        ''' its absolute value is compared; with zero, no wall or glass can match. For walls and
        ''' glass, idDopo is stored as its absolute value and its sign picks the new table, "KZ"
        ''' when negative and "KS" otherwise. Windows, roofs and balconies take idDopo as given.
        ''' Tipo selects which table is processed.
        ''' </summary>
        Public Function Interventi_SostituisciStrutture(ByVal idPrima As Integer, ByVal idDopo As Integer, ByVal Tipo As Integer, ByVal Spessore As Single, _
                                                   ByVal L As Single, ByVal H As Single, ByVal CambiaColore As Boolean, ByVal NuovoColore As Integer, _
                                                   ByVal cappottoInterno As Boolean, ByVal FaiUndo As Boolean, ByVal RiconosciLocali As Boolean, ByVal ChiediRiconoscimentoLocali As Boolean, _
                                                   ByVal guidUI As List(Of String), ByVal intervento As Archivi.Certificazione.Sostituzione) As Integer

            ' Counter shared by all levels; at the end it decides between room recognition and
            ' dropping the undo snapshot.
            Dim countSostituiti As Integer
            Dim tipoStruttura As clProprietaProgetto.E_TIPO_STRUTTURA

            ' With On Error Resume Next, a runtime error in any statement below does not stop the
            ' method: execution goes on with the next statement, so the count can be returned
            ' after a partial change.
            On Error Resume Next
            Dim st As Archivi.ElementiGrafici.Struttura
            ' strTipo is the lowercase table code the second pass compares against. It stays "ks"
            ' for walls and for any Tipo not listed in the Select.
            Dim strTipo As String = "ks"
            ' Example: Tipo 7 with idPrima -12 selects glass, table "kz", and compares ids against
            ' 12; the same Tipo with idPrima 12 selects walls, table "ks".
            Select Case Tipo
                Case 0 : tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.PARETE
                Case 1 : tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA : strTipo = "kf"
                Case 2 : tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.TETTO : strTipo = "kt"
                Case 3 : tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.VETRO : strTipo = "kz"
                Case 4 : tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.BALC_LOGGIA : strTipo = "kp"
                Case 5, 6, 7, 8, 9, 10 'SCALA/ASCENSORE/CARTONGESSOSUPPORTO,PAVIMENTAZIONE,CARTONGESSO
                    If (idPrima < 0) Then 'il vetro è abbinato ad un montante
                        tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.VETRO : strTipo = "kz"
                    Else        'oppure non è abbinato ad un montante
                        tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.PARETE
                    End If
            End Select

            ' The snapshot is taken before any element is touched, so one undo restores the
            ' building as it was before the whole replacement.
            If FaiUndo Then Undo_Push(True)

            ' These two flags decide which table branch can match. A positive idPrima enables only
            ' "ka"/"ks" walls with that id, and a negative one enables only "kz" glass with its
            ' absolute value.
            Dim escludiInterniDiP As Boolean = (idPrima > 0)    'con muratura++
            Dim soloVetriInterniDiP As Boolean = (idPrima < 0)

            ' puntiGuidaMuri and indexmurature are filled in step: each wall that is kept adds two
            ' guide segments and its level index twice. A guide index returned by
            ' RicalcolaPerCappotto can therefore be mapped back through indexmurature to the wall
            ' in the level's list.
            Dim puntiGuidaMuri As List(Of Segment2D)

            ' dicStessaPosizioneMurature keeps the four polygon vertices of each rebuilt wall as
            ' they were before the change, keyed by level index. The _PonteTermico dictionary
            ' later receives the outlines of the same walls read after intersections are
            ' recomputed.
            Dim dicStessaPosizioneMurature As Dictionary(Of Integer, List(Of PointF))
            Dim dicStessaPosizioneMurature_PonteTermico As Dictionary(Of Integer, List(Of PointF))

            ' dicSpostamentiParetiPerCappotto maps each rebuilt wall's GUID to the offset its
            ' rebuild reported. dicFigliInterni groups windows by the GUID of their mother wall,
            ' so hosted windows can be shifted by that offset.
            Dim dicSpostamentiParetiPerCappotto As Dictionary(Of String, Single)
            Dim dicFigliInterni As Dictionary(Of String, List(Of Struttura))

            ' solo_Nodi collects roofs whose new id is zero, which are removed afterwards.
            ' PonteTermico and Altre hold bridge and roof elements whose points may follow moved
            ' corners. listaVetriPiuEsterno_INADER holds the rebuilt walls.
            Dim listastrutture_solo_Nodi, listaStrutture_PonteTermico, listaStrutture_Altre, listaVetriPiuEsterno_INADER As List(Of Struttura)
            Dim indexmurature As List(Of Integer)
            Dim listaStrutture_Orizzontali As List(Of Struttura)


            Dim listaOggettiInterventoUI As New List(Of String)
            Dim utilizzoEstensioneIntervento As Boolean
            ' The intervention is limited to rooms only when guidUI has entries and the type is
            ' not CAMBIO_REGIME. A list holding just the building GUID stands for the whole
            ' building and leaves the limit off.
            If guidUI IsNot Nothing AndAlso guidUI.Count > 0 AndAlso intervento.Tipo <> Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.CAMBIO_REGIME Then
                If guidUI.Count = 1 AndAlso guidUI(0) = Archivi.ClGlobal.edificio.GUID Then
                    'niente
                Else
                    utilizzoEstensioneIntervento = True
                End If
            End If


            ' Zones run from 1 to gb_numZone and their rooms from 1 to numLoc. Every room of a
            ' zone whose GUIDUI_ZR is in guidUI is collected, so entries of guidUI that match no
            ' zone GUID add nothing.
            If utilizzoEstensioneIntervento Then
                For zona As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                    If guidUI.Contains(progettoCorrente.IstanzaProprieta.gb_Zone(zona).GUIDUI_ZR) Then
                        For iloc As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_Zone(zona).numLoc
                            listaOggettiInterventoUI.Add(progettoCorrente.IstanzaProprieta.gb_Zone(zona).Locali_GUID(iloc))
                        Next
                    End If
                Next
            End If


            Dim figlio As ElementiGrafici.Struttura

            ' All collections are recreated per level, so guide segments, rebuilt walls and
            ' bridges never cross from one level to another.
            For liv As Integer = 0 To pEdificio.Livelli.Count - 1
                dicStessaPosizioneMurature_PonteTermico = New Dictionary(Of Integer, List(Of PointF))
                dicStessaPosizioneMurature = New Dictionary(Of Integer, List(Of PointF))
                puntiGuidaMuri = New List(Of Segment2D)
                listaVetriPiuEsterno_INADER = New List(Of Struttura)
                listaStrutture_Orizzontali = New List(Of Struttura)
                indexmurature = New List(Of Integer)

                ' First pass: guides come only from walls and glass walls assigned to a room that
                ' are not about to be replaced. The walls being rebuilt are then snapped against
                ' unchanged neighbours.
                For s = 0 To pEdificio.Livelli(liv).Strutture.Count - 1
                    st = pEdificio.Livelli(liv).Strutture(s)
                    ' Elements without a table are ignored in both passes.
                    If st.TabellaDB Is Nothing OrElse String.IsNullOrEmpty(st.TabellaDB) Then Continue For
                    If st.GUIDLocale <> "" Then
                        If st.IsParete OrElse st.IsPareteVetrata Then
                            '11/05/2020+++
                            Dim guidaMuro1, guidamuro2 As Segment2D
                            Select Case st.TabellaDB.ToLower
                                Case "ka", "ks"
                                    ' The empty branch is intentional: a wall that will be
                                    ' replaced contributes no guide segments.
                                    If escludiInterniDiP AndAlso st.idDb = idPrima Then
                                    Else
                                        st.GetGuideMuro(guidaMuro1, guidamuro2)
                                        puntiGuidaMuri.Add(guidaMuro1) : puntiGuidaMuri.Add(guidamuro2)
                                        ' The index is added twice to stay aligned with the two
                                        ' segments. For example, the third wall kept, at level
                                        ' index 9, fills guide positions 4 and 5, and both map
                                        ' back to 9.
                                        indexmurature.Add(s) : indexmurature.Add(s)
                                    End If
                                Case "kz"
                                    ' When idPrima is positive, soloVetriInterniDiP is false and
                                    ' every glass wall with a room feeds the guides.
                                    If soloVetriInterniDiP AndAlso st.idDb = Math.Abs(idPrima) Then
                                    Else
                                        st.GetGuideMuro(guidaMuro1, guidamuro2)
                                        puntiGuidaMuri.Add(guidaMuro1) : puntiGuidaMuri.Add(guidamuro2)
                                        indexmurature.Add(s) : indexmurature.Add(s)
                                    End If
                            End Select
                        End If
                    End If
                Next

                listastrutture_solo_Nodi = New List(Of Struttura)
                listaStrutture_PonteTermico = New List(Of Struttura)
                listaStrutture_Altre = New List(Of Struttura)
                dicFigliInterni = New Dictionary(Of String, List(Of Struttura))
                dicSpostamentiParetiPerCappotto = New Dictionary(Of String, Single)

                ' Only elements whose table matches strTipo ("ka" counting as "ks") are replaced.
                ' Bridge elements of other tables are kept aside to be reconnected to moved
                ' corners, and windows of other tables are grouped by their mother wall.
                For s = 0 To pEdificio.Livelli(liv).Strutture.Count - 1
                    st = pEdificio.Livelli(liv).Strutture(s)
                    ' Elements marked NonSostituibile are neither changed nor collected, so such
                    ' windows or bridges never follow moved corners.
                    If st.NonSostituibile OrElse st.TabellaDB Is Nothing OrElse String.IsNullOrEmpty(st.TabellaDB) Then Continue For
                    If st.TabellaDB.ToLower <> strTipo AndAlso Not (strTipo = "ks" AndAlso st.TabellaDB.ToLower = "ka") Then
                        If st.TabellaDB.ToLower = "kf" AndAlso st.GUIDMadre <> "" Then
                            If Not dicFigliInterni.ContainsKey(st.GUIDMadre) Then dicFigliInterni.Add(st.GUIDMadre, New List(Of Struttura))
                            dicFigliInterni(st.GUIDMadre).Add(st)
                        End If
                        If st.IsPonte Then
                            If st.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO Then
                                listaStrutture_PonteTermico.Add(st)
                            Else
                                listaStrutture_Altre.Add(st)
                            End If
                        End If
                        Continue For
                    Else
                        ' GUIDLocale may list several room GUIDs separated by ";". The scan stops
                        ' at the first empty entry, so "a;;b" checks only "a", and an empty
                        ' GUIDLocale always skips the element.
                        If utilizzoEstensioneIntervento Then
                            Dim bOK As Boolean = False
                            Dim listaGUID_Locale() As String = st.GUIDLocale.Split(";")
                            For iLoc As Integer = 0 To listaGUID_Locale.Length - 1
                                If listaGUID_Locale(iLoc) = "" Then Exit For
                                If listaOggettiInterventoUI.Contains(listaGUID_Locale(iLoc)) Then
                                    bOK = True
                                    Exit For
                                End If
                            Next
                            If Not bOK Then Continue For
                        End If
                        ' SCHERMO does not filter at this point; it only sets this flag, and the
                        ' screen check is applied later to matching "ka"/"ks" walls alone.
                        Dim controlloCoerenzOrientamento As Boolean = False

                        'si prosegue con il filtro per orientamento/gruppo/solostruttura
                        Select Case intervento.EstensioneIntervento
                            Case Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.SCHERMO
                                controlloCoerenzOrientamento = True

                            ' SPECIFICO keeps an element only when its Orientamento is listed in
                            ' Estensione.
                            Case Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.SPECIFICO
                                If Not intervento.Estensione.Contains(st.Orientamento) Then
                                    'passa alla successiva
                                    Continue For
                                End If
                            ' An element is skipped only when none of its groups appears in
                            ' Estensione; a single group listed in it keeps the element.
                            ' Elements without a group are not filtered here.
                            Case Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.GRUPPO
                                If st.Grafica.Gruppo <> "" Then
                                    Dim listaGruppi() As String = st.Grafica.Gruppo.Split(";")
                                    Dim bAllUnChecked As Boolean = True
                                    For iGr As Integer = 0 To listaGruppi.Length - 1
                                        If intervento.Estensione.Contains(listaGruppi(iGr)) Then
                                            bAllUnChecked = False
                                            Exit For

                                        End If
                                    Next
                                    If bAllUnChecked Then Continue For
                                End If
                            ' SINGOLO keeps only elements whose own GUID is listed.
                            Case Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.SINGOLO
                                If Not intervento.Estensione.Contains(st.GUID) Then
                                    Continue For
                                End If
                            ' STRUTTURA has no body, so every element that passed the room check
                            ' goes on.
                            Case Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.STRUTTURA
                        End Select
                        Select Case st.TabellaDB.ToLower
                            Case "ka", "ks"
                                ' Only walls whose idDb equals the positive idPrima are changed.
                                ' Any other "ka"/"ks" element that is a floor, ceiling or roof
                                ' only joins the horizontal list.
                                If escludiInterniDiP AndAlso st.idDb = idPrima Then
                                    'controllo sullo schermo prima
                                    If controlloCoerenzOrientamento Then
                                        ' SchermoOpaca 0, 1 and 2 require "Chiaro", "Medio" and
                                        ' "Scuro" in Estensione, or the wall is left unchanged and
                                        ' uncounted; any other value passes.
                                        Select Case st.SchermoOpaca
                                            Case 0
                                                If intervento.Estensione.Contains("Chiaro") Then
                                                Else
                                                    Continue For
                                                End If
                                            Case 1
                                                If intervento.Estensione.Contains("Medio") Then
                                                Else
                                                    Continue For
                                                End If
                                            Case 2
                                                If intervento.Estensione.Contains("Scuro") Then
                                                Else
                                                    Continue For
                                                End If
                                        End Select
                                    End If
                                    'se è uno degli muri che devo trattare
                                    If st.GUIDLocale <> "" AndAlso (st.IsParete OrElse st.IsPareteVetrata) Then
                                        ' The outline is saved before any change, keyed by level
                                        ' index s, so it can be compared with the outline read
                                        ' after intersections are recomputed.
                                        dicStessaPosizioneMurature.Add(s, New List(Of PointF))
                                        dicStessaPosizioneMurature(s).Add(st.Grafica.Polig(0))
                                        dicStessaPosizioneMurature(s).Add(st.Grafica.Polig(1))
                                        dicStessaPosizioneMurature(s).Add(st.Grafica.Polig(2))
                                        dicStessaPosizioneMurature(s).Add(st.Grafica.Polig(3))

                                        ' The axis endpoints are saved first because
                                        ' RicalcolaPerCappotto moves them, and neighbours are
                                        ' matched against these old values.
                                        Dim punto1originale As PointF = st.Grafica.Punti(0)
                                        Dim punto2originale As PointF = st.Grafica.Punti(1)

                                        Dim offset As Single
                                        Dim vano1, vano2 As Integer
                                        ' It receives the old thickness and the change in
                                        ' thickness, for example 10 when going from 30 to 40, plus
                                        ' the interior and exterior points and the guides of
                                        ' unchanged walls. It returns an offset and two guide
                                        ' indexes, vano1 and vano2, where -1 means no guide.
                                        st.Grafica.RicalcolaPerCappotto(cappottoInterno, st.Spessore, Spessore - st.Spessore, st.PuntoInterno, st.PuntoEsterno, puntiGuidaMuri, offset, vano1, vano2)
                                        ' Each endpoint of the neighbour that lies within 0.001 on
                                        ' both axes of an old endpoint is moved to the matching
                                        ' new endpoint, keeping the corner joined. A neighbour
                                        ' point at (250.0004, 80) matches an old (250, 80); one at
                                        ' (250.002, 80) does not.
                                        If vano1 <> -1 Then
                                            Dim paret As Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(liv).Strutture(indexmurature(vano1))
                                            If Math.Abs(paret.Grafica.Punti(0).X - punto1originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(0).Y - punto1originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(0) = st.Grafica.Punti(0)
                                            End If
                                            If Math.Abs(paret.Grafica.Punti(0).X - punto2originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(0).Y - punto2originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(0) = st.Grafica.Punti(1)
                                            End If

                                            If Math.Abs(paret.Grafica.Punti(1).X - punto1originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(1).Y - punto1originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(1) = st.Grafica.Punti(0)
                                            End If
                                            If Math.Abs(paret.Grafica.Punti(1).X - punto2originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(1).Y - punto2originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(1) = st.Grafica.Punti(1)
                                            End If
                                        End If
                                        ' The second guide's wall is reconnected with the same
                                        ' four endpoint checks.
                                        If vano2 <> -1 Then
                                            Dim paret As Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(liv).Strutture(indexmurature(vano2))
                                            If Math.Abs(paret.Grafica.Punti(0).X - punto1originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(0).Y - punto1originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(0) = st.Grafica.Punti(0)
                                            End If
                                            If Math.Abs(paret.Grafica.Punti(0).X - punto2originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(0).Y - punto2originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(0) = st.Grafica.Punti(1)
                                            End If

                                            If Math.Abs(paret.Grafica.Punti(1).X - punto1originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(1).Y - punto1originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(1) = st.Grafica.Punti(0)
                                            End If
                                            If Math.Abs(paret.Grafica.Punti(1).X - punto2originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(1).Y - punto2originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(1) = st.Grafica.Punti(1)
                                            End If
                                        End If
                                        ' The offset is recorded by GUID so the windows hosted in
                                        ' this wall can be shifted after the pass, and the wall is
                                        ' queued for the outline comparison.
                                        dicSpostamentiParetiPerCappotto.Add(st.GUID, offset)
                                        listaVetriPiuEsterno_INADER.Add(st)
                                    Else
                                        ' A matching wall without a room that is a floor, ceiling
                                        ' or roof still joins the horizontal list, so its vertices
                                        ' can follow moved corners.
                                        If st.IsPavimento OrElse st.IsSoffitto OrElse st.IsCopertura Then listaStrutture_Orizzontali.Add(st)
                                    End If
                                    'cambio i dati
                                    st.idDb = Math.Abs(idDopo)
                                    st.Spessore = Spessore
                                    If CambiaColore Then st.Proprietà.Schermo = NuovoColore
                                    countSostituiti += 1
                                    'se dopo è vetro devo cambiare anche le info per il cad
                                    If idDopo < 0 Then
                                        st.TabellaDB = "KZ"
                                    Else
                                        st.TabellaDB = "KS"
                                    End If
                                Else
                                    ' Non-matching floors, ceilings and roofs are collected so
                                    ' their vertices can follow moved wall corners.
                                    If st.IsPavimento OrElse st.IsSoffitto OrElse st.IsCopertura Then listaStrutture_Orizzontali.Add(st)
                                End If
                            Case "kz"
                                ' Glass walls follow the same rebuild as walls, but without the
                                ' screen check.
                                If soloVetriInterniDiP AndAlso st.idDb = Math.Abs(idPrima) Then
                                    'se è uno degli muri che devo trattare
                                    If st.GUIDLocale <> "" AndAlso (st.IsParete OrElse st.IsPareteVetrata) Then
                                        dicStessaPosizioneMurature.Add(s, New List(Of PointF))
                                        dicStessaPosizioneMurature(s).Add(st.Grafica.Polig(0))
                                        dicStessaPosizioneMurature(s).Add(st.Grafica.Polig(1))
                                        dicStessaPosizioneMurature(s).Add(st.Grafica.Polig(2))
                                        dicStessaPosizioneMurature(s).Add(st.Grafica.Polig(3))

                                        Dim punto1originale As PointF = st.Grafica.Punti(0)
                                        Dim punto2originale As PointF = st.Grafica.Punti(1)

                                        Dim offset As Single
                                        Dim vano1, vano2 As Integer
                                        st.Grafica.RicalcolaPerCappotto(cappottoInterno, st.Spessore, Spessore - st.Spessore, st.PuntoInterno, st.PuntoEsterno, puntiGuidaMuri, offset, vano1, vano2)
                                        If vano1 <> -1 Then
                                            Dim paret As Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(liv).Strutture(indexmurature(vano1))
                                            If Math.Abs(paret.Grafica.Punti(0).X - punto1originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(0).Y - punto1originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(0) = st.Grafica.Punti(0)
                                            End If
                                            If Math.Abs(paret.Grafica.Punti(0).X - punto2originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(0).Y - punto2originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(0) = st.Grafica.Punti(1)
                                            End If

                                            If Math.Abs(paret.Grafica.Punti(1).X - punto1originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(1).Y - punto1originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(1) = st.Grafica.Punti(0)
                                            End If
                                            If Math.Abs(paret.Grafica.Punti(1).X - punto2originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(1).Y - punto2originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(1) = st.Grafica.Punti(1)
                                            End If
                                        End If
                                        If vano2 <> -1 Then
                                            Dim paret As Archivi.ElementiGrafici.Struttura = pEdificio.Livelli(liv).Strutture(indexmurature(vano2))
                                            If Math.Abs(paret.Grafica.Punti(0).X - punto1originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(0).Y - punto1originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(0) = st.Grafica.Punti(0)
                                            End If
                                            If Math.Abs(paret.Grafica.Punti(0).X - punto2originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(0).Y - punto2originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(0) = st.Grafica.Punti(1)
                                            End If

                                            If Math.Abs(paret.Grafica.Punti(1).X - punto1originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(1).Y - punto1originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(1) = st.Grafica.Punti(0)
                                            End If
                                            If Math.Abs(paret.Grafica.Punti(1).X - punto2originale.X) < 0.001 AndAlso Math.Abs(paret.Grafica.Punti(1).Y - punto2originale.Y) < 0.001 Then
                                                paret.Grafica.Punti(1) = st.Grafica.Punti(1)
                                            End If
                                        End If
                                        dicSpostamentiParetiPerCappotto.Add(st.GUID, offset)
                                        listaVetriPiuEsterno_INADER.Add(st)
                                    End If
                                    'cambio i dati
                                    st.idDb = Math.Abs(idDopo)
                                    st.Spessore = Spessore
                                    If CambiaColore Then st.Proprietà.Schermo = NuovoColore
                                    ' Unlike walls, replaced glass also takes the new length and
                                    ' height.
                                    st.Lunghezza = L
                                    st.H = H
                                    countSostituiti += 1
                                    'se dopo è vetro devo cambiare anche le info per il cad
                                    If idDopo < 0 Then
                                        st.TabellaDB = "KZ"
                                    Else
                                        st.TabellaDB = "KS"
                                    End If
                                Else
                                    If st.IsPavimento OrElse st.IsSoffitto OrElse st.IsCopertura Then listaStrutture_Orizzontali.Add(st)
                                End If
                            Case "kf"
                                ' Windows compare idDb with idPrima exactly as given, without
                                ' taking the absolute value.
                                If tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                                    If st.idDb = idPrima Then
                                        st.idDb = idDopo
                                        st.Spessore = Spessore
                                        st.Lunghezza = L : st.H = H
                                        countSostituiti += 1
                                    End If
                                End If

                                ' Every window with a mother wall is grouped, changed or not, so
                                ' it can shift with that wall.
                                If st.GUIDMadre = "" Then
                                Else
                                    If Not dicFigliInterni.ContainsKey(st.GUIDMadre) Then dicFigliInterni.Add(st.GUIDMadre, New List(Of Struttura))
                                    dicFigliInterni(st.GUIDMadre).Add(st)
                                End If

                            Case "kt"
                                If tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.TETTO Then
                                    If st.idDb = idPrima Then
                                        st.idDb = idDopo
                                        st.Spessore = Spessore
                                        st.Lunghezza = L : st.H = H
                                        countSostituiti += 1
                                        ' A roof whose new id is zero is still counted, then
                                        ' removed from the level after the pass.
                                        If idDopo = 0 Then
                                            listastrutture_solo_Nodi.Add(st)
                                        End If
                                    End If
                                End If
                                ' Every roof element in this table, changed or not, goes to the
                                ' bridge or other list so its points can follow moved corners.
                                If st.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO Then listaStrutture_PonteTermico.Add(st) Else listaStrutture_Altre.Add(st)
                            Case "kp"
                                ' Balconies are matched and changed like windows, but are not
                                ' added to any side list.
                                If tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.BALC_LOGGIA Then
                                    If st.idDb = idPrima Then
                                        st.idDb = idDopo
                                        st.Spessore = Spessore
                                        st.Lunghezza = L : st.H = H
                                        countSostituiti += 1
                                    End If
                                End If
                        End Select
                    End If
                Next
                ' Hosted windows keep their place. Each child of a wall whose rebuild reported a
                ' nonzero offset has DistanzadaP1 reduced by it, so an offset of 5 turns 120 into
                ' 115.
                For Each kvp In dicSpostamentiParetiPerCappotto
                    If dicFigliInterni.ContainsKey(kvp.Key) Then
                        If kvp.Value <> 0 Then
                            For s As Integer = 0 To dicFigliInterni(kvp.Key).Count - 1
                                figlio = dicFigliInterni(kvp.Key)(s)
                                figlio.DistanzadaP1 -= kvp.Value
                            Next
                        End If
                    End If
                Next

                ' Removal happens only after the pass, so the indexes s used above and stored in
                ' the dictionaries referred to the full list while the pass ran.
                If listastrutture_solo_Nodi.Count > 0 Then
                    For s As Integer = 0 To listastrutture_solo_Nodi.Count - 1
                        pEdificio.Livelli(liv).Strutture.Remove(listastrutture_solo_Nodi(s))
                    Next
                End If

                ' Intersections are recomputed for this level only after every wall has been
                ' changed and the roofs removed. The outlines read next are taken after this call.
                helper_CalcolaIntersezioniFraMuri(False, liv)
                '26/11/2021+++
                For m As Integer = 0 To listaVetriPiuEsterno_INADER.Count - 1
                    ' The key is the wall's current IndexOf in the level list. The loop below
                    ' reads the pre-change outline stored under the same key.
                    dicStessaPosizioneMurature_PonteTermico.Add(pEdificio.Livelli(liv).Strutture.IndexOf(listaVetriPiuEsterno_INADER(m)), listaVetriPiuEsterno_INADER(m).Grafica.Polig)
                Next
                Dim listaParetiNodiDivergenti As New List(Of Tuple(Of PointF, PointF))
                Dim temp As List(Of PointF)
                Dim trovatoNodoInPasseggio As Boolean
                Dim nodoPiùVicino As PointF
                Dim distMin As Single
                Dim distn As Single
                ' For each rebuilt wall, new outline vertices that match none of the saved ones
                ' within 0.001 are treated as divergent. Each is paired with the nearest old
                ' vertex.
                For Each kvp In dicStessaPosizioneMurature_PonteTermico
                    Dim nodiCercare As New List(Of PointF)
                    temp = dicStessaPosizioneMurature(kvp.Key)
                    For n As Integer = 0 To kvp.Value.Count - 1
                        trovatoNodoInPasseggio = False
                        For tn As Integer = 0 To temp.Count - 1
                            If Math.Abs(kvp.Value(n).X - temp(tn).X) < 0.001 AndAlso Math.Abs(kvp.Value(n).Y - temp(tn).Y) < 0.001 Then
                                trovatoNodoInPasseggio = True
                                Exit For
                            End If
                        Next
                        ' Example: old vertices (0,0), (500,0), (500,30), (0,30) and new vertex
                        ' (500,40). No match is found, so (500,40) is searched for.
                        If Not trovatoNodoInPasseggio Then nodiCercare.Add(kvp.Value(n))
                    Next
                    For Each nn As PointF In nodiCercare
                        ' Squared distances are enough because only their order matters. Starting
                        ' from Single.MaxValue lets the first vertex win at once, so in the
                        ' example (500,30) at 100 beats (500,0) at 1600.
                        distMin = Single.MaxValue
                        For m As Integer = 0 To temp.Count - 1
                            distn = Math.Pow(nn.X - temp(m).X, 2) + Math.Pow(nn.Y - temp(m).Y, 2)
                            If distn < distMin Then
                                distMin = distn
                                nodoPiùVicino = temp(m)
                            End If
                        Next
                        listaParetiNodiDivergenti.Add(New Tuple(Of PointF, PointF)(nodoPiùVicino, nn))
                    Next
                Next
                Dim indexDaTogliere As Integer
                ' For each pair, points of dependent elements lying on the old vertex are moved to
                ' the new one.
                For Each punto As Tuple(Of PointF, PointF) In listaParetiNodiDivergenti
                    indexDaTogliere = -1
                    ' Only the start point of a bridge is checked. The first bridge found is moved
                    ' and removed from the list, so a later pair cannot move it again.
                    For n As Integer = 0 To listaStrutture_PonteTermico.Count - 1
                        If Math.Abs(listaStrutture_PonteTermico(n).Grafica.Punti(0).X - punto.Item1.X) < 0.001 AndAlso Math.Abs(listaStrutture_PonteTermico(n).Grafica.Punti(0).Y - punto.Item1.Y) < 0.001 Then
                            listaStrutture_PonteTermico(n).Grafica.Punti(0) = punto.Item2    'mi aspetto che possa essere solo il punto iniziale
                            indexDaTogliere = n
                            Exit For
                        End If
                    Next
                    If indexDaTogliere <> -1 Then listaStrutture_PonteTermico.RemoveAt(indexDaTogliere)
                    indexDaTogliere = -1
                    ' Every other element with either endpoint on the old vertex is moved, and
                    ' these stay in the list for later pairs.
                    For n As Integer = 0 To listaStrutture_Altre.Count - 1
                        If Math.Abs(listaStrutture_Altre(n).Grafica.Punti(0).X - punto.Item1.X) < 0.001 AndAlso Math.Abs(listaStrutture_Altre(n).Grafica.Punti(0).Y - punto.Item1.Y) < 0.001 Then
                            listaStrutture_Altre(n).Grafica.Punti(0) = punto.Item2
                        End If
                        If Math.Abs(listaStrutture_Altre(n).Grafica.Punti(1).X - punto.Item1.X) < 0.001 AndAlso Math.Abs(listaStrutture_Altre(n).Grafica.Punti(1).Y - punto.Item1.Y) < 0.001 Then
                            listaStrutture_Altre(n).Grafica.Punti(1) = punto.Item2
                        End If
                    Next
                    ' For each floor, ceiling or roof, only its first vertex on the old point is
                    ' moved for each pair.
                    For m As Integer = 0 To listaStrutture_Orizzontali.Count - 1
                        For n As Integer = 0 To listaStrutture_Orizzontali(m).Grafica.Punti.Count - 1
                            If Math.Abs(listaStrutture_Orizzontali(m).Grafica.Punti(n).X - punto.Item1.X) < 0.001 AndAlso Math.Abs(listaStrutture_Orizzontali(m).Grafica.Punti(n).Y - punto.Item1.Y) < 0.001 Then
                                listaStrutture_Orizzontali(m).Grafica.Punti(n) = punto.Item2
                                Exit For
                            End If
                        Next
                    Next
                Next
                '26/11/2021---
            Next

            ' Room recognition runs only when something changed, the building has rooms and the
            ' caller asked for it.
            If countSostituiti > 0 Then
                If pEdificio.HaLocali AndAlso RiconosciLocali Then
                    'rimozione e riconoscimento locali di vecchio e nuovo
                    If ChiediRiconoscimentoLocali Then
                        ' Answering No returns the count without recognition; the changes and the
                        ' undo snapshot both remain.
                        If MsgBox(My.Resources.String37, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                            Return countSostituiti
                        End If
                    End If

                    ' The same guidUI that limited the intervention is passed to recognition.
                    Locali_RiconosciAutomaticamente(False, False, guidUI)
                End If
            Else
                'niente toccato, faccio undo
                If FaiUndo Then Undo_KillLast()
            End If
            ' The count covers all levels, including roofs removed because their new id was zero.
            Return countSostituiti
        End Function
#End Region

    End Class
End Namespace
