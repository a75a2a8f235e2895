' Adds envelope elements to the current level of the building model from drawing input: horizontal
' and vertical thermal bridges, heated rooms, unheated zones, and floors or ceilings taken from a
' room. Each Aggiungi routine builds a new Struttura and stores the clicked points in its Grafica
' primitive. It copies the pending input settings (pInputIDStruttura, pInputTabellaDB and, in some
' routines, pColoreStruttura), adds the structure to the current level's Strutture, makes it
' StrutturaCorrente and raises an event unless Silenzia is set. Bridges are linked to adjacent
' closures found by hit-testing at the clicked points, with GUIDs and shares kept as
' pipe-separated strings. The floor and ceiling helpers look up a room by GUID and pass its
' outline to Aggiungi_Involucro_Soffitto_Pavimento.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TK.MATERIALE
Imports WW.Cad.Model.Entities
Imports WW.Math.Geometry
Imports Material = TERMOLOG.Archivi.Materiali.Materiale
Imports TERMOLOG.M_EXPORTVENTILATI
Imports TERMOLOG.geom
Imports DevComponents.DotNetBar


Imports TERMOLOG.Viewer.Viewer
Imports System.Reflection.Emit
Imports Eyeshot
Imports Eyeshot.Geometry
Imports Eyeshot.Entities
Imports System.Drawing.Printing
Imports Syncfusion.Grid
Imports Syncfusion.WinForms.GridCommon.ScrollAxis
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.Layer.layerMng
Imports TERMOLOG.Archivi.Edificio
Imports System.Runtime.CompilerServices
Imports TERMOLOG.Archivi.ElementiGrafici.Struttura
Imports TERMOLOG.Archivi.Sistemi.Impianti.Piping
Imports TERMOLOG.Archivi.ImpostazioniGrafiche

Imports System.Drawing

Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports rensaTra
Imports geo = TERMOLOG.Archivi.Geometria
Imports Bralerex.XCAD2D
Imports TERMOLOG.IG.IG
Imports TERMOLOG.IG.Global_Variables
Imports System.Drawing.Imaging
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.SqlServerCe

Namespace TERMOLOG.IG

    Partial Public Class IG
        Inherits System.Windows.Forms.UserControl

#Region "Primitive Involucro"

#Region "Ponti"
        ''' <summary>
        ''' Creates a two-point bridge from (x1,y1) to (x2,y2). The idDb and Tramezzo parameters are
        ''' not read here; the record id comes from pInputIDStruttura instead.
        ''' </summary>
        Public Sub Aggiungi_Involucro_Ponte_Orizzontale(x1 As Single, y1 As Single, x2 As Single, y2 As Single,
                                                        idDb As Long,
                                                        spessore As Single,
                                                        Optional Tramezzo As Boolean = False)
            ' Any runtime error makes execution continue at the next statement, so the bridge can
            ' still be added if one of the lookup steps fails.
            On Error Resume Next

            ' The snapshot is taken before the model changes, so undo brings back the level
            ' without this bridge.
            Undo_Push(True)

            Dim ts As Struttura.E_TIPO_OGGETTO_DISPERSIONI
            Dim chiusuraDxPonte, chiusuraSxPonte As String
            chiusuraDxPonte = "" : chiusuraSxPonte = ""
            Dim PuntoCentralePonte As Single
            ' The bridge midpoint is used for the first hit-test; for example, (0,0)-(4,2) gives
            ' the point (2,1).
            PuntoCentralePonte = ((x1 + x2) / 2)
            Dim ChPonte As Single
            ChPonte = ((y1 + y2) / 2)

            ' Looks for an opaque closure under the midpoint and writes its GUID into
            ' chiusuraSxPonte, which stays empty if nothing is hit.
            hitTest_SonoSuUnaOpacaAtXY(PuntoCentralePonte, ChPonte, chiusuraSxPonte, 0, True, False, False)

            ' A second hit-test, at the start point only, looks for a superficial opaque closure
            ' and writes its GUID into chiusuraDxPonte.
            hitTest_SonoSuUnaOpacaSuperficialeAtXY(x1, y1, chiusuraDxPonte, ts, -1)

            ' Init struttura
            Dim nuovaStruttura As New Struttura

            ' A plain line primitive holds the two endpoints, in input order.
            nuovaStruttura.Grafica = New Primitiva(Primitiva.ETIPO.Linea, False, False)
            Interfaccia_LeggiImpostazioniGrafiche(nuovaStruttura.Grafica)
            Dim _p As PointF

            ' --------------------------------------------------------

            _p = New PointF(x1, y1)
            nuovaStruttura.Grafica.Punti.Add(_p)

            _p = New PointF(x2, y2)
            nuovaStruttura.Grafica.Punti.Add(_p)

            ' --------------------------------------------------------


            ' Proprietà geometriche

            nuovaStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_ORIZZONTALE


            ' The transmittance comes from the pending input value, not from a parameter of this
            ' routine.
            nuovaStruttura.U = pInputTrasmittanza

            nuovaStruttura.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.Esterno


            nuovaStruttura.Verso = InputVersoStruttura
            nuovaStruttura.idDb = pInputIDStruttura
            nuovaStruttura.TabellaDB = pInputTabellaDB
            nuovaStruttura.Proprietà.Schermo = pColoreStruttura
            nuovaStruttura.Rivestimento_Colore = pEdificio.default_parete_coloreInterno

            ' The last ceiling-alignment choice is copied here and then decides between the two
            ' horizontal-bridge layers.
            nuovaStruttura.PonteSoffitto = p_LastAllineaPOnteHSoffitto


            nuovaStruttura.Spessore = spessore

            ' Layer/Livello
            nuovaStruttura.Grafica.Layer = IIf(nuovaStruttura.PonteSoffitto = True, "PontiTermici_OrizzontaliS", "PontiTermici_Orizzontali")

            ' The level name ties the primitive to the level it is drawn on.
            nuovaStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome
            Dim iStrutturaDX As Struttura = Nothing
            Dim iStrutturaSX As Struttura = Nothing
            ' Each side is looked up only when its GUID is non-empty, so a missing side leaves its
            ' Struttura variable as Nothing.
            If chiusuraSxPonte <> "" Then

                iStrutturaSX = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(chiusuraSxPonte)
            End If

            If chiusuraDxPonte <> "" Then

                iStrutturaDX = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(chiusuraDxPonte)
            End If
            ' Only closures that do not lose heat toward the interior are linked. If left loses
            ' inward and right does not, the result is "right|" with share "50|". If both lose
            ' outward, the result is "left|right" with "50|50". If both lose inward, nothing is
            ' linked.
            If chiusuraSxPonte <> "" AndAlso chiusuraDxPonte <> "" Then

                If iStrutturaSX.DisperdeVersoInterno And Not iStrutturaDX.DisperdeVersoInterno Then

                    nuovaStruttura.GUIDStrutturaAssociata = chiusuraDxPonte & "|"
                    nuovaStruttura.PercStrutturaAssociata = "50|"

                Else

                    If Not iStrutturaSX.DisperdeVersoInterno And iStrutturaDX.DisperdeVersoInterno Then

                        nuovaStruttura.GUIDStrutturaAssociata = chiusuraSxPonte & "|"
                        nuovaStruttura.PercStrutturaAssociata = "50|"

                    Else

                        If Not iStrutturaSX.DisperdeVersoInterno AndAlso Not iStrutturaDX.DisperdeVersoInterno Then

                            nuovaStruttura.GUIDStrutturaAssociata = chiusuraSxPonte & "|" & chiusuraDxPonte
                            nuovaStruttura.PercStrutturaAssociata = "50|50"
                        Else

                            ' Se entrambe le primitive si legano al locale interno riscaldato non setto nessun legame.

                        End If
                    End If
                End If
            Else

                ' With one side found, its GUID is stored without a trailing pipe while the share
                ' is "100|"; an inward-losing side leaves both fields unset.
                If chiusuraSxPonte <> "" AndAlso chiusuraDxPonte = "" Then

                    If iStrutturaSX.DisperdeVersoInterno = False Then


                        nuovaStruttura.GUIDStrutturaAssociata = chiusuraSxPonte
                        nuovaStruttura.PercStrutturaAssociata = "100|"

                    End If
                Else
                    If chiusuraSxPonte = "" AndAlso chiusuraDxPonte <> "" Then

                        If iStrutturaDX.DisperdeVersoInterno = False Then

                            nuovaStruttura.GUIDStrutturaAssociata = chiusuraDxPonte
                            nuovaStruttura.PercStrutturaAssociata = "100|"

                        End If
                    End If
                End If
            End If
            ' Inserisco nella struttura lista della primitiva corrente

            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(nuovaStruttura)
            ' Codes are regenerated after the Add so that the new bridge gets one as well.
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()

            ' EscludiSole is set after insertion; it changes the stored object, which is already
            ' in the list.
            nuovaStruttura.Proprietà.EscludiSole = True

            StrutturaCorrente = nuovaStruttura
            ' The event carries the checkbox state and the midpoint closure GUID, which may be
            ' empty.
            If Not Silenzia Then RaiseEvent Add_PonteH(nuovaStruttura.GUID, nuovaStruttura.idDb, chkformins.Checked, chiusuraSxPonte)

        End Sub
        ''' <summary>
        ''' Creates a single-point bridge at (x1,y1); idDb and Tramezzo are not read, and the record
        ''' id comes from pInputIDStruttura.
        ''' </summary>
        Public Sub Aggiungi_Involucro_Ponte_Verticale(x1 As Single, y1 As Single,
                                                      idDb As Long,
                                                      spessore As Single,
                                                      Optional Tramezzo As Boolean = False)
            On Error Resume Next

            Undo_Push(True)

            Dim chiusuraDxPonte As String
            chiusuraDxPonte = ""

            Dim xrobe As Single
            Dim yrobe As Single
            xrobe = x1
            yrobe = y1

            ' This hit-test uses different flags, and its result is split on "|" below, so it is
            ' handled as a list of closure GUIDs.
            hitTest_SonoSuUnaOpacaAtXY(xrobe, yrobe, chiusuraDxPonte, 0, True, True, False)
            ' Init struttura
            Dim nuovaStruttura As New Struttura

            ' A dedicated thermal-bridge primitive holds the one point.
            nuovaStruttura.Grafica = New Primitiva(Primitiva.ETIPO.PonteTermico, False, False)
            Interfaccia_LeggiImpostazioniGrafiche(nuovaStruttura.Grafica)
            Dim _p As PointF

            ' --------------------------------------------------------

            _p = New PointF(x1, y1)

            nuovaStruttura.Grafica.Punti.Add(_p)

            ' --------------------------------------------------------


            ' Proprietà geometriche


            nuovaStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_VERTICALE
            nuovaStruttura.Allineamento = Struttura.E_TIPO_ALLINEAMENTO.Esterno
            nuovaStruttura.idDb = pInputIDStruttura
            nuovaStruttura.TabellaDB = pInputTabellaDB

            nuovaStruttura.Spessore = spessore

            ' Layer/Livello
            nuovaStruttura.Grafica.Layer = "PontiTermici_Verticali"
            nuovaStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome

            ' Rebuilds the association list from the hit-test result. Empty tokens are skipped.
            ' When the split gives more than three tokens, only the first closure that loses heat
            ' outward is kept. For example, "A|B|C|" splits into four tokens; with A and C both
            ' outward, the result is "A|B|". With "A|B|" there are three tokens, so every GUID is
            ' kept.
            Dim dabidone() As String = chiusuraDxPonte.Split("|")
            Dim StrutturaVersoEsterno As Boolean = False
            Dim newChiusuraAssociataAPonte As Boolean = False
            nuovaStruttura.GUIDStrutturaAssociata = ""
            nuovaStruttura.PercStrutturaAssociata = ""
            For i = 0 To dabidone.Length - 1
                If dabidone(i) = "" Then Continue For

                ' A GUID that Find cannot resolve raises an error on the next line, and the resume
                ' behaviour then moves on to the append.
                Dim _newstruttura As Struttura = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Find(dabidone(i))
                If _newstruttura.DisperdeVersoEsterno = True And dabidone.Length > 3 Then
                    If StrutturaVersoEsterno = True Then
                        Continue For
                    End If
                    StrutturaVersoEsterno = True

                End If
                nuovaStruttura.GUIDStrutturaAssociata &= dabidone(i) & "|"
            Next


            ' Shares are filled in by SistemaPercentualiPonti only when at least one closure was
            ' linked. Otherwise the flag is set and ORed into the event, to signal a bridge that
            ' has no associated closure.
            If nuovaStruttura.GUIDStrutturaAssociata <> "" Then
                nuovaStruttura.SistemaPercentualiPonti()
            Else
                newChiusuraAssociataAPonte = True
            End If

            ' Inserisco nella struttura lista della primitiva corrente

            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(nuovaStruttura)
            ' As for horizontal bridges, codes are regenerated after the new structure joins the
            ' list.
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()
            nuovaStruttura.Proprietà.EscludiSole = True
            StrutturaCorrente = nuovaStruttura
            ' The raw hit-test string, not the filtered list, is passed to listeners.
            If Not Silenzia Then RaiseEvent Add_PonteV(nuovaStruttura.GUID, nuovaStruttura.idDb, chkformins.Checked Or newChiusuraAssociataAPonte, chiusuraDxPonte)

            ' When the call comes from a Termopad object, the used-buttons display is refreshed to
            ' include the new bridge.
            If pDaOggettoTermopad Then

                Disegna_AggiornaBottoniUsati()
            End If

        End Sub

#End Region


        ''' <summary>
        ''' Creates a heated room from a closed outline; idDb is not read, and the record id comes
        ''' from pInputIDStruttura.
        ''' </summary>
        Public Sub Aggiungi_Involucro_LocaleClimatizzato(ByVal lPunti As List(Of PointF),
                                                         idDb As Long, spessore As Single)
            On Error Resume Next
            ' An overlap with an existing room ends the routine before anything is built or pushed
            ' to undo.
            If Locali_TestaSovrapposizione(lPunti, True) Then Exit Sub


            '  Perimetro chiusura
            ' --------------------------------------------------------
            Dim poli As WW.Math.Geometry.Polygon2D
            Dim _pVertice As PointF


            ' Init struttura
            Dim nuovaStruttura As New Struttura

            nuovaStruttura.Grafica = New Primitiva(Primitiva.ETIPO.LocaleTrattato, False, False)
            Interfaccia_LeggiImpostazioniGrafiche(nuovaStruttura.Grafica)

            ' Vertices are passed through decimaPoligono first, so the stored outline and the area
            ' are both taken from its output, not from the raw input.
            lPunti = Archivi.Edificio.Edificio.decimaPoligono(lPunti)

            poli = New WW.Math.Geometry.Polygon2D

            ' The same vertices feed both the primitive and a polygon used only for the area check
            ' and the event.
            For i = 0 To lPunti.Count - 1
                _pVertice = New PointF(lPunti(i).X, lPunti(i).Y)
                nuovaStruttura.Grafica.Punti.Add(_pVertice)


                poli.Add(New WW.Math.Point2D(_pVertice.X, _pVertice.Y))

            Next

            ' The recognition points gathered while the room was detected are copied as new PointF
            ' values.
            For i = 0 To pListaPuntiRicLocale.Count - 1
                nuovaStruttura.Grafica.PuntiRic.Add(New PointF(pListaPuntiRicLocale(i).X, pListaPuntiRicLocale(i).Y))
            Next

            ' --------------------------------------------------------

            '  Proprietà geometriche
            ' --------------------------------------------------------
            If System.Math.Abs(WW.Math.Geometry.Polygon2D.GetArea(poli)) = 0 Then
                ' A zero-area outline is rejected with a message. Because Undo_Push comes after
                ' this check, a rejected room leaves neither an undo entry nor a change to the
                ' model.
                MsgBox(My.Resources.Locale_non_riconosciuto & vbNewLine & My.Resources.Il_riconoscimento_automatico_d, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If
            Undo_Push(True)


            nuovaStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE

            nuovaStruttura.idDb = pInputIDStruttura
            nuovaStruttura.TabellaDB = pInputTabellaDB


            nuovaStruttura.Proprietà.Schermo = pColoreStruttura
            nuovaStruttura.Rivestimento_Colore = pEdificio.default_parete_coloreInterno

            ' New rooms are marked as regularly occupied by default.
            nuovaStruttura.LocaleOccupatoRegolarmente = True

            nuovaStruttura.Spessore = spessore

            ' Layer/Livello
            nuovaStruttura.Grafica.Layer = "Locali"
            ' The room code comes from GetNomeLocaleNuovo instead of GeneraCodice, which this
            ' routine does not call.
            nuovaStruttura.Codice = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetNomeLocaleNuovo("")
            nuovaStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome

            ' Inserisco nella struttura lista della primitiva corrente
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(nuovaStruttura)

            StrutturaCorrente = nuovaStruttura

            ' The area is reported as an absolute value because the polygon area's sign depends on
            ' vertex order; the value from Livelli_getHLIvelloCorrente is sent with it.
            If Not Silenzia Then RaiseEvent Add_Locale(nuovaStruttura.GUID, Math.Abs(WW.Math.Geometry.Polygon2D.GetArea(poli)), Livelli_getHLIvelloCorrente)

            ' In plant-oriented mode, the right-hand bar switches to the properties group so the
            ' new room can be edited at once.
            If OttimizzaPerImpianti Then

                GroupBarDestra.SelectedItem = GROUP_PROPRIETA

            End If

        End Sub

        ''' <summary>
        ''' Same flow as the heated room, with four differences: undo is pushed right after the
        ''' overlap test, vertices are not decimated, zero area is not checked, and codes come from
        ''' GeneraCodice.
        ''' </summary>
        Public Sub Aggiungi_Involucro_ZonaNonRiscaldata(ByVal lPunti As List(Of PointF), idDb As Long,
                                                        spessore As Single)
            On Error Resume Next
            If Locali_TestaSovrapposizione(lPunti, True) Then Exit Sub
            Undo_Push(True)


            '  Perimetro chiusura
            ' --------------------------------------------------------
            Dim poli As WW.Math.Geometry.Polygon2D
            Dim _pVertice As PointF


            ' Init struttura
            Dim nuovaStruttura As New Struttura

            nuovaStruttura.Grafica = New Primitiva(Primitiva.ETIPO.Zona_Non_Riscaldata, False, False)
            Interfaccia_LeggiImpostazioniGrafiche(nuovaStruttura.Grafica)

            poli = New WW.Math.Geometry.Polygon2D

            For i = 0 To lPunti.Count - 1
                _pVertice = New PointF(lPunti(i).X, lPunti(i).Y)
                nuovaStruttura.Grafica.Punti.Add(_pVertice)

                poli.Add(New WW.Math.Point2D(_pVertice.X, _pVertice.Y))

            Next

            ' Recognition points are added in one call from the shared recognition list.
            nuovaStruttura.Grafica.PuntiRic.AddRange(pListaPuntiRicLocale.ToArray)

            ' --------------------------------------------------------

            '  Proprietà geometriche
            ' --------------------------------------------------------


            nuovaStruttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.VANO_NON_RISCALDATO

            nuovaStruttura.idDb = pInputIDStruttura
            nuovaStruttura.TabellaDB = pInputTabellaDB


            nuovaStruttura.Proprietà.Schermo = pColoreStruttura
            nuovaStruttura.Rivestimento_Colore = pEdificio.default_parete_coloreInterno

            nuovaStruttura.Spessore = spessore

            ' Layer/Livello
            nuovaStruttura.Grafica.Layer = "Zone_non_riscaldate"

            nuovaStruttura.Grafica.Livello = pEdificio.Livelli(Livelli_LivelloCorrente).Nome

            ' Inserisco nella struttura lista della primitiva corrente
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.Add(nuovaStruttura)
            ' Codes are regenerated after the new zone is in the list.
            pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GeneraCodice()
            StrutturaCorrente = nuovaStruttura
            ' As for rooms, the absolute polygon area is reported with the current level value.
            If Not Silenzia Then RaiseEvent Add_ZoneNonRiscaldate(nuovaStruttura.GUID, Math.Abs(WW.Math.Geometry.Polygon2D.GetArea(poli)), Livelli_getHLIvelloCorrente)


        End Sub


        ''' <summary>
        ''' Builds a floor on the outline of the room with the given GUID; nothing happens if the
        ''' GUID is not on the current level. pInputIDStruttura is overwritten before the call and
        ''' keeps the new value afterwards.
        ''' </summary>
        Public Sub Aggiungi_Involucro_PavimentoFromLocale(ByVal GUIDLocale As String, idDbPavimento As Integer)
            On Error Resume Next

            ' Recupero la struttura del locale selezionato
            Dim StrutturaLocale As Struttura = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(GUIDLocale)
            If StrutturaLocale IsNot Nothing Then
                pInputIDStruttura = idDbPavimento
                ' The fourth argument, False, selects a floor; the ceiling helper passes True with
                ' the same other arguments.
                Aggiungi_Involucro_Soffitto_Pavimento(StrutturaLocale.Grafica.Punti, idDbPavimento, 0, False, False)
            End If


        End Sub

        ''' <summary>
        ''' Mirrors the floor helper but builds a ceiling; the only difference in the call is True
        ''' as the fourth argument.
        ''' </summary>
        Public Sub Aggiungi_Involucro_SoffittoFromLocale(ByVal GUIDLocale As String,
                                                         idDbSoffitto As Integer)
            On Error Resume Next

            ' Recupero la struttura del locale selezionato
            Dim StrutturaLocale As Struttura = pEdificio.Livelli(Livelli_LivelloCorrente).Strutture.GetStruttura(GUIDLocale)
            If StrutturaLocale IsNot Nothing Then
                pInputIDStruttura = idDbSoffitto
                Aggiungi_Involucro_Soffitto_Pavimento(StrutturaLocale.Grafica.Punti, idDbSoffitto, 0, True, False)
            End If


        End Sub


        ''' <summary>
        ''' Runs floor and ceiling equalization on the current level only, passing True as the
        ''' second argument.
        ''' </summary>
        Public Sub Aggiungi_Involucro_PareggiaPavimentiSoffittiLivello()

            Aggiungi_Involucro_PareggiaPavimentiSoffitti(Livelli_LivelloCorrente, True)

        End Sub

#End Region

    End Class

End Namespace
