' Computes the current project's sustainability figures in one pass and then rebuilds the results
' panel. Calcola first measures the building model level by level: opaque, window, roof and floor
' areas, room areas, volume and solar panel areas. From these it derives monthly heating, cooling
' and hot-water needs for the before state (RisultatiAnte) and the after state (RisultatiPost).
' Those needs then pass, in a fixed order, to the solar thermal panels, heat generators, charging
' points, lighting and photovoltaic panels. Each stage reads totals that the earlier stage wrote
' into the shared result objects. Recommendations are refreshed last, and the project is marked as
' computed.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.IG
Imports SOSTENIBILITA.ProgettoSostenibilita
Imports TERMOLOG.Strumenti

Partial Public Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm


    ''' <summary>
    ''' All work happens in this one routine. Areas, energies and sums are Single. The local
    ''' accumulators declared below start at zero on every call, so only what is written back into
    ''' ilProgetto and its result objects outlasts a run.
    ''' </summary>
    Private Sub Calcola()

        ' Ante and post transmittances for opaque parts (Uop), for parts facing unheated zones
        ' (Uz) and for windows (UFin). The Select on Sostenibilita_TipoIntervento below sets them;
        ' for any intervention type other than 0 or 1 they stay at zero.
        Dim Uop_Ante As Single
        Dim Uop_Post As Single
        Dim Uz_Ante As Single
        Dim Uz_Post As Single
        Dim UFin_Ante As Single
        Dim UFin_Post As Single

        ' Set to True only for intervention type 1. While it is False, every opaque element counts
        ' as insulated, whatever Calcola_getCappotto returns.
        Dim bManuale As Boolean

        Dim SupOpacheIsolate As Single 'Superficie opaca isolata verso esterno
        Dim SupieOpache As Single 'Superficie delle pareti
        Dim AreaRiscaldata As Single 'Superficie disperdente verso esterno
        Dim AreaF As Single 'Superficie finestre
        Dim AreaFV As Single 'Superficie finestre con serramenti sostituiti
        Dim SupAdiacenteNoRiscald As Single 'Superficie verso non riscaldato
        Dim SupAdiacenteIsolata As Single 'Superficie isolata verso non riscaldato
        Dim PareteVentilata As Single
        Dim AreaCoperture As Single
        Dim AreaCoperture_NR As Single
        Dim AreaPavimenti As Single
        Dim AreaPavimenti_NR As Single
        Dim AreaVerde As Single 'Area tetto giardino
        Dim Volume As Single
        Dim Superficie_Utile As Single
        Dim vento As Single
        ' AreaVento keeps the largest wall length times vento among ventilated walls;
        ' RidApportiMax keeps the largest ombr.
        Dim AreaVento As Single
        Dim ombr As Single
        Dim RidApportiMax As Single
        Dim UFin_Medio As Single
        Dim Uz_Medio As Single
        Dim Qio3 As Single
        Dim PhPdc As Single
        Dim AreaWW As Single

        ' Under On Error Resume Next, any statement that raises (a missing dictionary key, a
        ' failed conversion, a bad index) is skipped and execution goes on with the next
        ' statement. The routine therefore always reaches its end, and values written up to that
        ' point stay in place.
        On Error Resume Next

        ' Leaves before any computation when the module check returns False.
        If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(cmbILLUMINAZIONE, False) Then Exit Sub

        ' The orientation dictionaries share the nine keys added to OrientamentoVersi below. The
        ' level loop adds areas to them, and the solar sections read them back by key.
        Dim OrientamentoVersi As New Dictionary(Of String, Single) 'Area delle pareti per orientamento ridotta da aggetti e ostruzioni
        Dim OrientoViso As New Dictionary(Of String, Single) 'Schermo delle pareti per orientamento
        Dim OrientamentoSchermo As New Dictionary(Of String, Single) 'Area delle pareti per orientamento
        Dim RiduzioneApporti As New Dictionary(Of String, Single) 'Riduzione apporti delle pareti ventilate
        Dim Orientoslo As New Dictionary(Of String, Single) 'Area finestre per orientamento con schermatura di progetto
        Dim OrientamentoFinestre As New Dictionary(Of String, Single) 'Area finestre per orientamento con schermatura
        ' ListaSuperficiUtili receives the usable area of every room; only the loop below fills
        ' it.
        Dim ListaSuperficiUtili As New List(Of Single)
        ' Panel areas keyed by element GUID. The solar thermal and photovoltaic sections look up
        ' each panel's GUID here to split demand by area share.
        Dim AreeSolareTermico As New Dictionary(Of String, Single)
        Dim AreeFotovoltaico As New Dictionary(Of String, Single)

        Dim Elemento As TERMOLOG.Archivi.ElementiGrafici.Struttura
        Dim hfin As Single
        Dim LunghezzaF As Single
        Dim Ss As Single
        Dim AreaFinestreParete As Single
        Dim GradiOre As Single
        Dim hImp As Single

        Dim ListaFinestre As New List(Of TERMOLOG.Archivi.ElementiGrafici.Struttura)

        ' The project calculation and the model calls run before the level loop. The loop reads
        ' Ig1.pEdificio as it stands after these calls, and it also writes Elemento.H and
        ' Elemento.SuperficieUtile back into the model.
        ilProgetto.Calcolo()

        Ig1.Aggetti_Calcola(True)
        IG_RicavaModello()

        Ig1.Dispersioni_Calcola()

        Calcola_EstraiStrutture(False)

        ' With type 0, ante and post use the same current values, so insulation does not change
        ' transmission. With type 1, ante takes the averages stored in RisultatiAnte and post
        ' takes the current values; Uz_Ante reuses the ante opaque average.
        Select Case ilProgetto.Sostenibilita_TipoIntervento

            Case 0

                Uop_Ante = ilProgetto.Uopache
                Uop_Post = ilProgetto.Uopache
                UFin_Ante = ilProgetto.UFinestre
                UFin_Post = ilProgetto.UFinestre
                Uz_Ante = ilProgetto.UZnr
                Uz_Post = ilProgetto.UZnr

            Case 1

                Uop_Ante = ilProgetto.RisultatiAnte.UmediaOpache
                Uop_Post = ilProgetto.Uopache
                UFin_Ante = ilProgetto.RisultatiAnte.UmediaFinestre
                UFin_Post = ilProgetto.UFinestre
                bManuale = True
                Uz_Ante = Uop_Ante
                Uz_Post = ilProgetto.UZnr

        End Select

        ' The nine keys are the eight compass directions plus "-" for horizontal. An element whose
        ' Orientamento is none of these has no entry, so the indexed updates for it raise and are
        ' skipped.
        OrientamentoVersi.Add("N", 0)
        OrientamentoVersi.Add("NE", 0)
        OrientamentoVersi.Add("NW", 0)
        OrientamentoVersi.Add("S", 0)
        OrientamentoVersi.Add("SE", 0)
        OrientamentoVersi.Add("SW", 0)
        OrientamentoVersi.Add("E", 0)
        OrientamentoVersi.Add("W", 0)
        OrientamentoVersi.Add("-", 0)

        Dim Campi() As String
        Dim bCappotto As Boolean
        Dim OKOmb As Boolean
        Dim CoeffSchermo As Single
        Dim serr As Boolean
        Dim bCalcolaPavimenti As Boolean
        Dim bCalcolaCoperture As Boolean
        Dim LunghezzaParete As Single
        Dim fA As Single
        Dim OrientamentoSemplice As String
        Dim bVerso_Esterno As Boolean
        Dim coefftrasmVetro As Single
        Dim coefftrasmPav As Single
        Dim Irr As Single
        Dim stringOrientamento As String
        Dim dictionarioXOrientamento As Dictionary(Of String, String)
        Dim coeffRifl As Single
        Dim coeffRifl1 As Single
        Dim DeltaTH As Single
        Dim DeltaTC As Single
        Dim coeffRiduzione As Single
        Dim prez1 As Single
        Dim prez2 As Single
        Dim prez3 As Single
        Dim Qio1 As Single
        Dim Qio2 As Single
        Dim S As ProgettoSostenibilita.clSostenibilita_Risultati
        Dim PTh As ProgettoSostenibilita.clSostenibilita_SolareTh
        Dim PPV As ProgettoSostenibilita.clSostenibilita_SolareFv
        Dim cw As ProgettoSostenibilita.clSostenibilita_Generatore
        Dim scritto As Boolean
        Dim coeffLuci As Single
        Dim enpompe() As Single
        Dim enaux() As Single
        Dim enfreddo() As Single
        Dim enlocali() As Single
        Dim mousePos As System.Drawing.Point

        ' Gives the four per-orientation dictionaries the same nine keys, each starting at zero,
        ' so every later lookup finds an entry. RiduzioneApporti is filled only as ventilated
        ' walls are met.
        For Each Voce As KeyValuePair(Of String, Single) In OrientamentoVersi
            Orientoslo.Add(Voce.Key, 0)
            OrientamentoFinestre.Add(Voce.Key, 0)
            OrientoViso.Add(Voce.Key, 0)
            OrientamentoSchermo.Add(Voce.Key, 0)
        Next

        ' The element helper calls below receive OrientamentoSemplice as an empty string.
        OrientamentoSemplice = ""

        Dim trv1 As WW.Math.Geometry.Polygon3D
        Dim Piano As WW.Math.Geometry.Plane3D
        Dim PianoZ As Single
        Dim bTettoGiardino As Boolean

        ' A single pass over every element on every level. bCalcolaPavimenti and bCalcolaCoperture
        ' are set back to True at the start of each level.
        For IndiceLivello As Integer = 0 To Ig1.pEdificio.Livelli.Count - 1

            bCalcolaPavimenti = True
            bCalcolaCoperture = True

            ' hImp is the level height used for walls with automatic dimensions.
            hImp = Ig1.Livelli_GetHimp(IndiceLivello, 0, 0)

            For IndiceStruttura As Integer = 0 To Ig1.pEdificio.Livelli(IndiceLivello).Strutture.Count - 1

                Elemento = Ig1.pEdificio.Livelli(IndiceLivello).Strutture(IndiceStruttura)

                ' Structural elements with no local GUID, or with Verso "Interno", are skipped.
                ' Non-structural elements such as rooms and panels always go on to the Select.
                If Elemento.isStruttura Then

                    If Elemento.GUIDLocale = "" Then Continue For

                    If Elemento.Verso = "Interno" Then Continue For

                End If

                ' Ss is reset here so an element whose polygon cannot be built adds zero area.
                Ss = 0
                AreaFinestreParete = 0

                ' Any Verso other than exactly "Esterno" is treated as bordering an unheated
                ' space.
                bVerso_Esterno = (Elemento.Verso = "Esterno")

                Select Case Elemento.Tipo

                    Case 2 'pareti

                        ' Manual dimensions use the base height plus the mean of H1 and H2;
                        ' automatic ones use the level height. Example: HSotto 0, H1 2.7 and H2
                        ' 3.3 give hfin 3.0.
                        hfin = IIf(Not Elemento.DimensioniAuto, Elemento.HSotto + (Elemento.H1 + Elemento.H2) / 2, hImp)

                        LunghezzaF = IIf(Elemento.MisuraManuale, Elemento.ValoreManualeUtente, Elemento.Grafica.Lunghezza())

                        ' Gross wall area, windows included. When the two base heights differ by
                        ' more than 10/1000, a triangle is added. Example: length 5, hfin 3,
                        ' HSotto 0.2, HSotto2 0 gives 5 × 2.8 = 14, plus 0.2 × 5 / 2 = 0.5, so
                        ' 14.5.
                        Ss = LunghezzaF * (hfin - Elemento.HSotto)
                        If Math.Abs(Elemento.HSotto - Elemento.HSotto2) > 10 / 1000 Then Ss += (Elemento.HSotto - Elemento.HSotto2) * LunghezzaF / 2

                        ' Stores the mean net height on the element. In the example above this is
                        ' 3 − 0.1 = 2.9.
                        Elemento.H = hfin - (Elemento.HSotto + Elemento.HSotto2) / 2

                        ' External walls add their gross area to the dispersing total and to the
                        ' orientation tallies. The orientation area is weighted by the overhang
                        ' and obstruction factor fA. OrientoViso gathers the area-weighted screen
                        ' factor and OrientamentoSchermo gathers the plain area; the two are
                        ' divided after the loop.
                        If bVerso_Esterno Then

                            fA = CalcolaAggettiEOstruzioni(Elemento)

                            AreaRiscaldata += Ss

                            OrientamentoVersi(Elemento.Orientamento) += Ss * fA

                            OrientoViso(Elemento.Orientamento) += Ss * Calcola_getSchermo(Elemento)
                            OrientamentoSchermo(Elemento.Orientamento) += Ss
                        Else

                            ' Walls facing unheated space go only into SupAdiacenteNoRiscald and
                            ' add nothing to the solar tallies.
                            SupAdiacenteNoRiscald += Ss

                        End If

                        ' bCappotto decides whether the wall's net area below counts as insulated.
                        bCappotto = Calcola_getCappotto(Elemento, OrientamentoSemplice)

                        If bManuale = False Then bCappotto = True

                        SupieOpache += Ss

                        ' Window openings found on the wall are subtracted, so the insulated
                        ' totals hold only opaque area. Non-rectangular windows use their stored
                        ' area; the others use height times length. The orientation tallies above
                        ' already took the gross area.
                        If bVerso_Esterno Then

                            ListaFinestre = Ig1.pEdificio.Livelli(IndiceLivello).Strutture.GetFinestre(Elemento.GUID, True)

                            For c As Integer = 0 To ListaFinestre.Count - 1

                                If ListaFinestre(c).FinestraNonRettangolare Then
                                    AreaFinestreParete += ListaFinestre(c).AreaFinestra
                                Else
                                    AreaFinestreParete += ListaFinestre(c).H * ListaFinestre(c).Lunghezza
                                End If
                            Next

                            Ss -= AreaFinestreParete
                        End If

                        ' The insulated net area goes to the external total or the adjacent total,
                        ' according to the wall's Verso.
                        If bCappotto Then

                            If bVerso_Esterno Then
                                SupOpacheIsolate += Ss
                            Else
                                SupAdiacenteIsolata += Ss
                            End If

                        End If

                        ' When the helper returns True, vento and ombr are read as they stand
                        ' after the call. AreaVento keeps the largest length × vento; walls 10 and
                        ' 6 long with vento 0.5 and 1.0 give 5 and 6, so AreaVento is 6.
                        ' RiduzioneApporti keeps, per orientation, the ombr of the last such wall
                        ' met.
                        If Calcola_getPareteVentilata(Elemento, vento, ombr, OrientamentoSemplice) Then

                            PareteVentilata += Ss

                            LunghezzaParete = Elemento.Grafica.Lunghezza()

                            If LunghezzaParete * vento > AreaVento Then
                                AreaVento = LunghezzaParete * vento
                            End If

                            If Not RiduzioneApporti.ContainsKey(Elemento.Orientamento) Then RiduzioneApporti.Add(Elemento.Orientamento, 0)
                            RiduzioneApporti(Elemento.Orientamento) = ombr

                            RidApportiMax = Math.Max(RidApportiMax, ombr)

                        End If

                    ' Windows that do not face outside are ignored. Each window starts with screen
                    ' coefficient 0.7 and counts as not replaced.
                    Case 5 'finestre

                        If Not bVerso_Esterno Then Exit Select

                        OKOmb = True
                        CoeffSchermo = 0.7
                        serr = False

                        If bManuale Then

                            ' In manual mode the property string is split on ';' and used only
                            ' when it has more than three fields. Field 0 picks the screen
                            ' coefficient: 0 → 1.0, 1 → 0.7, 2 to 6 → 0.35, 7 → 0.65. Choose is
                            ' 1-based, hence the + 1. Field 1 marks the frame as replaced when it
                            ' is greater than Sostenibilita_Serramenti.
                            If Not Elemento.Proprietà.Dizionario = "" Then
                                ' se ha delle informazioni su schermatura

                                Campi = Elemento.Proprietà.Dizionario.Split(";"c)

                                If Campi.Length > 3 Then

                                    OKOmb = CInt(Campi(0)) > 0
                                    CoeffSchermo = Choose(CInt(Campi(0)) + 1, 1.0, 0.7, 0.35, 0.35, 0.35, 0.35, 0.35, 0.65)
                                    If CInt(Campi(1)) > ilProgetto.Sostenibilita_Serramenti Then serr = True

                                End If

                            End If

                        Else

                            ' Outside manual mode, every window takes the project's coefficient
                            ' for the chosen shading.
                            CoeffSchermo = ilProgetto.getCoeffSchermo(ilProgetto.Sostenibilita_Schermature)
                        End If

                        ' Window area is length times height. AreaF totals every external window;
                        ' AreaFV totals only those with replaced frames.
                        Ss = Elemento.Lunghezza * Elemento.H

                        AreaF += Ss

                        If serr Then

                            AreaFV += Ss

                        End If

                        ' The area reduced by fA feeds two tallies. Orientoslo weights it by the
                        ' project shading coefficient and feeds the ante window gains.
                        ' OrientamentoFinestre weights it by the window's own coefficient and
                        ' feeds the post gains.
                        fA = CalcolaAggettiEOstruzioni(Elemento)

                        Ss *= fA

                        Orientoslo(Elemento.Orientamento) += Ss * ilProgetto.getCoeffSchermo(ilProgetto.Sostenibilita_Schermature)

                        OrientamentoFinestre(Elemento.Orientamento) += Ss * CoeffSchermo

                    Case 0 'pavimenti

                        ' Floor area comes from the plan polygon. The absolute value of GetArea
                        ' keeps the polygon's winding from flipping the sign.
                        If bCalcolaPavimenti Then

                            If Elemento.Grafica.GetPoligono(0, 0, Nothing, False, False) IsNot Nothing Then
                                Ss = Math.Abs(Elemento.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea())
                            End If

                            If bVerso_Esterno Then
                                AreaPavimenti += Ss
                            Else
                                AreaPavimenti_NR += Ss
                            End If

                            bCappotto = Calcola_getCappotto(Elemento, OrientamentoSemplice)

                            If bManuale = False Then bCappotto = True

                            If bCappotto Then

                                If bVerso_Esterno Then
                                    SupOpacheIsolate += Ss
                                Else
                                    SupAdiacenteIsolata += Ss
                                End If

                            End If
                        End If

                    ' Under case label cmbSOLARETH, the plan polygon area is divided by the
                    ' absolute Z of the plane's unit normal, which gives the sloped area. Example:
                    ' a 30° pitch has normal Z ≈ 0.866, so a plan area of 86.6 becomes 100. A
                    ' vertical plane (Z = 0) keeps its plan area.
                    Case cmbSOLARETH 'coperture inclinate

                        If Elemento.Grafica.GetPoligono(0, 0, Nothing, False, False) IsNot Nothing Then
                            Ss = Math.Abs(Elemento.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea())

                            If Elemento.Grafica.Punti3D.Count > 0 Then

                                trv1 = Elemento.Grafica.GetPoligono3D(0, 0)
                                Piano = WW.Math.Geometry.Polygon3D.GetPlane(trv1).Value
                                Piano.Normal.Normalize()

                                PianoZ = Math.Abs(Piano.Normal.Z)

                                If Not PianoZ = 0 Then
                                    Ss /= PianoZ
                                End If

                            End If

                        End If

                        ' Sloped roofs go into the same roof totals as flat ones and follow the
                        ' same insulation rule.
                        If bVerso_Esterno Then
                            AreaCoperture += Ss
                        Else
                            AreaCoperture_NR += Ss
                        End If

                        bCappotto = Calcola_getCappotto(Elemento, OrientamentoSemplice)

                        If bManuale = False Then bCappotto = True

                        If bCappotto Then

                            If bVerso_Esterno Then
                                SupOpacheIsolate += Ss
                            Else
                                SupAdiacenteIsolata += Ss
                            End If
                        End If

                    Case 1 'coperture

                        If Not bCalcolaCoperture Then Exit Select

                        If Elemento.Grafica.GetPoligono(0, 0, Nothing, False, False) IsNot Nothing Then
                            Ss = Math.Abs(Elemento.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea())
                        End If

                        ' A green roof facing outside goes into AreaVerde and is counted as
                        ' insulated right away, not into AreaCoperture. The insulation branch
                        ' below then skips it, so its area is not added twice.
                        bTettoGiardino = False

                        If bVerso_Esterno And Calcola_getTettoGiardino(Elemento, OrientamentoSemplice) Then
                            bTettoGiardino = True
                            AreaVerde += Ss
                            SupOpacheIsolate += Ss
                        Else
                            If bVerso_Esterno Then
                                AreaCoperture += Ss
                            Else
                                AreaCoperture_NR += Ss
                            End If
                        End If

                        bCappotto = Calcola_getCappotto(Elemento, OrientamentoSemplice)

                        If bManuale = False Then bCappotto = True

                        If bCappotto Then

                            If bVerso_Esterno Then
                                If Not bTettoGiardino Then SupOpacheIsolate += Ss
                            Else
                                SupAdiacenteIsolata += Ss
                            End If

                        End If

                    ' Under case label cmbIGLAYERS, usable area is the polygon area plus
                    ' AreaSoppalco minus AreaMin1p5. It is written back to the element and summed.
                    ' Example: 50 + 10 − 4 = 56.
                    Case cmbIGLAYERS 'locali

                        If Elemento.Grafica.GetPoligono(0, 0, Nothing, False, False) IsNot Nothing Then
                            Ss = Math.Abs(Elemento.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea())
                        End If

                        Ss += Elemento.AreaSoppalco
                        Ss -= Elemento.AreaMin1p5

                        Elemento.SuperficieUtile = Ss

                        ListaSuperficiUtili.Add(Ss)
                        Superficie_Utile += Ss

                        ' Volume is VolumeNetto when the call returns True. Otherwise it is the
                        ' usable area times the level's net height, for example 56 × 2.7 = 151.2.
                        If Ig1.Dispersioni_CalcolaLocaleConCopertura(Elemento, IndiceLivello, False, Nothing) Then
                            'volume netto per spazio aperto con il fondo al piano attuale
                            Volume += Elemento.VolumeNetto
                        Else
                            'superficie utile per altezza netta
                            Volume += Ss * Ig1.pEdificio.Livelli(IndiceLivello).hNetta
                        End If

                    ' Panel areas are stored by GUID for the panel sections further down.
                    Case 44 'pannelli solari termici

                        If Elemento.Grafica.GetPoligono(0, 0, Nothing, False, False) IsNot Nothing Then
                            Ss = Math.Abs(Elemento.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea())
                        End If

                        AreeSolareTermico.Add(Elemento.GUID, Ss)

                    Case 43 'pannelli fotovoltaici

                        If Elemento.Grafica.GetPoligono(0, 0, Nothing, False, False) IsNot Nothing Then
                            Ss = Math.Abs(Elemento.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea())
                        End If

                        AreeFotovoltaico.Add(Elemento.GUID, Ss)

                End Select

            Next

        Next

        ' Turns each orientation's weighted screen sum into an area-weighted mean; orientations
        ' with no external wall keep zero. Example: 20 at 0.8 and 10 at 0.5 give (16 + 5) / 30 =
        ' 0.7.
        If AreaRiscaldata > 0 Then
            For Each Voce As KeyValuePair(Of String, Single) In OrientamentoVersi

                If OrientamentoSchermo(Voce.Key) > 0 Then

                    OrientoViso(Voce.Key) /= OrientamentoSchermo(Voce.Key)

                End If
            Next
        End If

        'AREA = SOMMA DELLE AREE SOTTOPOSTE ALLE DISPERSIONI
        AreaRiscaldata += AreaCoperture + AreaPavimenti + AreaVerde

        ' Roofs and floors facing unheated space join the adjacent area; green roofs count only as
        ' external.
        SupAdiacenteNoRiscald += AreaCoperture_NR + AreaPavimenti_NR

        ' With automatic area, the computed value is written to the project; otherwise the user's
        ' stored value replaces it in every calculation below. Volume follows the same rule.
        ' Usable area always comes from the rooms.
        If ilProgetto.Sostenibilita_SupAuto Then
            ilProgetto.Sostenibilita_Sup = AreaRiscaldata
        Else
            AreaRiscaldata = ilProgetto.Sostenibilita_Sup
        End If

        If ilProgetto.Sostenibilita_VolAuto Then
            ilProgetto.Sostenibilita_Vol = Volume
        Else
            Volume = ilProgetto.Sostenibilita_Vol
        End If

        ilProgetto.Sostenibilita_SupUtile = Superficie_Utile

        ' Calcola_ACS receives the usable area before LitriACS is read from Sostenibilita_pVolACS
        ' below.
        ilProgetto.Calcola_ACS(Superficie_Utile)

        ' Both result sets receive the same geometric totals. Ante and post differ only in U
        ' values, shading and the ventilated-wall reduction.
        ilProgetto.RisultatiAnte.Volume = Volume
        ilProgetto.RisultatiAnte.Sutile = Superficie_Utile
        ilProgetto.RisultatiPost.Volume = Volume
        ilProgetto.RisultatiPost.Sutile = Superficie_Utile

        ilProgetto.RisultatiAnte.supDisp = AreaRiscaldata
        ilProgetto.RisultatiAnte.supIso = SupOpacheIsolate
        ilProgetto.RisultatiAnte.supAp = AreaF
        ilProgetto.RisultatiAnte.supVerde = AreaVerde
        ilProgetto.RisultatiAnte.supPav = AreaPavimenti
        ilProgetto.RisultatiAnte.supCop = AreaCoperture
        ilProgetto.RisultatiAnte.supVent = PareteVentilata
        ilProgetto.RisultatiAnte.supPar = SupieOpache

        ilProgetto.RisultatiPost.supDisp = AreaRiscaldata
        ilProgetto.RisultatiPost.supIso = SupOpacheIsolate
        ilProgetto.RisultatiPost.supAp = AreaF
        ilProgetto.RisultatiPost.supPar = SupieOpache
        ilProgetto.RisultatiPost.supVerde = AreaVerde
        ilProgetto.RisultatiPost.supPav = AreaPavimenti
        ilProgetto.RisultatiPost.supCop = AreaCoperture
        ilProgetto.RisultatiPost.supVent = PareteVentilata

        ilProgetto.RisultatiAnte.PareteVentilata_SMedio = AreaVento
        ilProgetto.RisultatiAnte.PareteVentilata_RiduzioneApporti = RidApportiMax
        ilProgetto.RisultatiPost.PareteVentilata_SMedio = AreaVento
        ilProgetto.RisultatiPost.PareteVentilata_RiduzioneApporti = RidApportiMax

        ' Ratio of window area to usable area: 12 over 100 gives 0.12. With zero usable area, the
        ' project keeps its previous value.
        If Superficie_Utile > 0 Then
            ilProgetto.Sostenibilita_RAIMedio = AreaF / Superficie_Utile
        End If

        ' ------------------------------------------------------------------
        ' --------------- SEZIONE QSOL -------------------------------------

        stringOrientamento = ""
        ' Keys into dct_Sole_per_beta_gamma are two numbers joined by "*". The first is 90 for
        ' every compass key and 0 for "-". The second is the key's angle: S 0, E 90, W −90, N 180,
        ' and ±45 or ±135 for the diagonals. Format follows the current culture, so the decimal
        ' separator must match the one used in that dictionary's keys.
        dictionarioXOrientamento = New Dictionary(Of String, String)

        For Each Voce As KeyValuePair(Of String, Single) In OrientamentoVersi

            Select Case Voce.Key

                Case "N"
                    stringOrientamento = Format(90, "0.00") & "*" & Format(180, "0.00")

                Case "S"
                    stringOrientamento = Format(90, "0.00") & "*" & Format(0, "0.00")

                Case "E"
                    stringOrientamento = Format(90, "0.00") & "*" & Format(90, "0.00")

                Case "W"
                    stringOrientamento = Format(90, "0.00") & "*" & Format(-90, "0.00")

                Case "NW"
                    stringOrientamento = Format(90, "0.00") & "*" & Format(-135, "0.00")

                Case "NE"
                    stringOrientamento = Format(90, "0.00") & "*" & Format(135, "0.00")

                Case "SW"
                    stringOrientamento = Format(90, "0.00") & "*" & Format(-45, "0.00")

                Case "SE"
                    stringOrientamento = Format(90, "0.00") & "*" & Format(45, "0.00")

                Case "-"
                    stringOrientamento = Format(0, "0.00") & "*" & Format(0, "0.00")

            End Select

            dictionarioXOrientamento.Add(Voce.Key, stringOrientamento)

        Next

        ' coeffRifl multiplies every opaque and roof solar gain. coeffRifl1 is overwritten inside
        ' each month loop.
        coeffRifl = 0.04
        coeffRifl1 = 0.6

        ilProgetto.RisultatiAnte.LitriACS = ilProgetto.Sostenibilita_pVolACS
        ilProgetto.RisultatiPost.LitriACS = ilProgetto.Sostenibilita_pVolACS

        ' ----------------------------------------------------------------------
        ' --------------------  ANTE OPERAM  ---------------------------------
        ' ----------------------------------------------------------------------

        'trasmittanza media
        coefftrasmVetro = (Uop_Ante * (AreaRiscaldata - SupOpacheIsolate - AreaF) + Uop_Ante * SupOpacheIsolate) / (AreaRiscaldata - AreaF)

        ' When the dispersing area equals the window area, the average is 0/0; the resulting NaN
        ' is replaced by zero. coefftrasmPav is the value used for opaque and roof solar gains.
        If Single.IsNaN(coefftrasmVetro) Then
            coefftrasmVetro = 0
        End If

        coefftrasmPav = coefftrasmVetro

        If Single.IsNaN(coefftrasmVetro) Then
            coefftrasmVetro = 0
        End If

        ' The month loop runs from 0 to cmbIGEDIFICIO and writes one entry per month into
        ' RisultatiAnte.
        For Mese As Integer = 0 To cmbIGEDIFICIO

            With ilProgetto.RisultatiAnte

                ' Ante roofs use the plain covering colour.
                coeffRifl1 = .ColoreCopertura

                .QsolO(Mese) = 0

                ' Opaque solar gain per orientation is area after fA × irradiance on that
                ' orientation (divided by 3.6) × U × colour × 0.04. Example: 20 × 100 × 0.8 × 0.6
                ' × 0.04 = 38.4.
                For Each Voce As KeyValuePair(Of String, Single) In OrientamentoVersi
                    Irr = .dct_Sole_per_beta_gamma(dictionarioXOrientamento(Voce.Key)).H_GG_SenzaOstruzioni(Mese) / 3.6
                    .QsolO(Mese) += Voce.Value * Irr * coefftrasmPav * .Colore * coeffRifl
                Next

                Irr = .dct_Sole_per_beta_gamma(dictionarioXOrientamento("-")).H_GG_SenzaOstruzioni(Mese) / 3.6
                ' Horizontal irradiance (key "-") applies to flat, sloped and green roofs
                ' together.
                .QsolCop(Mese) += (AreaCoperture + AreaVerde) * Irr * coefftrasmPav * coeffRifl1 * coeffRifl

                .QsolA(Mese) = 0

                ' Window gain is the shaded window area per orientation times irradiance, with no
                ' transmittance factor.
                For Each Voce As KeyValuePair(Of String, Single) In Orientoslo
                    Irr = .dct_Sole_per_beta_gamma(dictionarioXOrientamento(Voce.Key)).H_GG_SenzaOstruzioni(Mese) / 3.6
                    .QsolA(Mese) += Voce.Value * Irr
                Next

                ' Heating terms are computed only for months with heating hours. GradiOre = ΔT ×
                ' hours / 1000. Walls and roofs use the opaque area AreaRiscaldata − AreaF, parts
                ' facing unheated space count at half, and windows use their own U. Example: U
                ' 0.8, opaque 200, ΔT 10, 720 h give GradiOre 7.2 and 0.8 × 200 × 7.2 = 1152.
                If ilProgetto.RisultatiAnte.DurataH(Mese) > 0 Then

                    DeltaTH = ilProgetto.Sostenibilita_SetPointH - ilProgetto.RisultatiAnte.TComune(Mese)

                    GradiOre = DeltaTH * ilProgetto.RisultatiAnte.DurataH(Mese) / 1000

                    .QtrH(Mese) = Uop_Ante * (AreaRiscaldata - AreaF) * GradiOre
                    .QtrH(Mese) += Uz_Ante * SupAdiacenteNoRiscald * GradiOre * 0.5
                    .QtrH(Mese) += UFin_Ante * AreaF * GradiOre

                    ' Ventilation loss is 0.3 × ΔT × 1/3 × hours × volume / 1000; volume 300, ΔT
                    ' 10 and 720 h give 216. Potenza divides the month's loss by its hours: (1152
                    ' + 216) / 720 = 1.9.
                    .QvH(Mese) = 0.3 * DeltaTH * (1 / 3) * ilProgetto.RisultatiAnte.DurataH(Mese) * Volume / 1000

                    .Potenza(Mese) = (.QtrH(Mese) + .QvH(Mese)) / ilProgetto.RisultatiAnte.DurataH(Mese)

                End If

                ' Cooling uses the same form with the cooling set point and the cooling hours; ΔT
                ' is set point minus the municipality's monthly temperature.
                If ilProgetto.RisultatiAnte.DurataC(Mese) > 0 Then

                    DeltaTC = ilProgetto.Sostenibilita_SetPointC - ilProgetto.RisultatiAnte.TComune(Mese)

                    GradiOre = DeltaTC * ilProgetto.RisultatiAnte.DurataC(Mese) / 1000

                    .QtrC(Mese) = Uop_Ante * (AreaRiscaldata - AreaF) * GradiOre
                    .QtrC(Mese) += Uz_Ante * SupAdiacenteNoRiscald * GradiOre * 0.5
                    .QtrC(Mese) += UFin_Ante * AreaF * GradiOre

                    .QvC(Mese) = 0.3 * DeltaTC * (1 / 3) * ilProgetto.RisultatiAnte.DurataC(Mese) * Volume / 1000

                End If

                ' Gains are scaled by hours: solar by DurataH/24 (720 h is 30 times the daily
                ' value) and Qgn by DurataH/1000. A month with both heating and cooling hours is
                ' scaled by its heating hours only.
                .Qgn(Mese) = Superficie_Utile * .ApportiInterni

                If ilProgetto.RisultatiAnte.DurataH(Mese) > 0 Then
                    .QsolO(Mese) *= ilProgetto.RisultatiAnte.DurataH(Mese) / 24
                    .QsolA(Mese) *= ilProgetto.RisultatiAnte.DurataH(Mese) / 24
                    .QsolCop(Mese) *= ilProgetto.RisultatiAnte.DurataH(Mese) / 24
                    .Qgn(Mese) *= ilProgetto.RisultatiAnte.DurataH(Mese) / 1000
                ElseIf ilProgetto.RisultatiAnte.DurataC(Mese) > 0 Then
                    .QsolO(Mese) *= ilProgetto.RisultatiAnte.DurataC(Mese) / 24
                    .QsolA(Mese) *= ilProgetto.RisultatiAnte.DurataC(Mese) / 24
                    .QsolCop(Mese) *= ilProgetto.RisultatiAnte.DurataC(Mese) / 24
                    .Qgn(Mese) *= ilProgetto.RisultatiAnte.DurataC(Mese) / 1000
                End If

                ' Total gains are internal gains plus the three solar terms, each already scaled
                ' to the month's hours.
                .Qapp(Mese) = .Qgn(Mese) + .QsolA(Mese) + .QsolO(Mese) + .QsolCop(Mese)

                If ilProgetto.RisultatiAnte.DurataH(Mese) > 0 Then

                    ' Only 0.9 of the gains offsets losses, and the result is floored at zero.
                    ' With zero usable area, Energia is zero.
                    .Qhnd(Mese) = .QtrH(Mese) + .QvH(Mese) - 0.9 * .Qapp(Mese)
                    If .Qhnd(Mese) < 0 Then
                        .Qhnd(Mese) = 0
                    End If

                    'energia unitaria
                    .Energia(Mese) = If(Superficie_Utile > 0, .Qhnd(Mese) / Superficie_Utile, 0)

                End If

                ' The hot-water need comes from the project, for months with hot-water hours.
                If ilProgetto.RisultatiAnte.DurataW(Mese) > 0 Then
                    .Qwnd(Mese) = ilProgetto.GetQwnd(Mese)
                End If

                If ilProgetto.RisultatiAnte.DurataC(Mese) > 0 Then

                    ' Cooling need is gains minus 0.9 of the cooling-side losses, floored at zero.
                    ' Example: gains 500 and losses 300 give 500 − 270 = 230.
                    .Qcnd(Mese) = .Qapp(Mese) - (.QtrC(Mese) + .QvC(Mese)) * 0.9

                    If .Qcnd(Mese) < 0 Then
                        .Qcnd(Mese) = 0
                    End If

                End If

            End With

        Next

        ' ----------------------------------------------------------------------
        ' --------------------  POST OPERAM  ---------------------------------
        ' ----------------------------------------------------------------------

        'trasmittanza media
        coefftrasmVetro = (Uop_Ante * (AreaRiscaldata - SupOpacheIsolate - AreaF) + Uop_Post * SupOpacheIsolate) / (AreaRiscaldata - AreaF)

        ' The opaque average above uses the ante U on the non-insulated part and the post U on the
        ' insulated part. With 300 dispersing, 50 of windows, 150 insulated, ante 0.8 and post
        ' 0.3: (0.8 × 100 + 0.3 × 150) / 250 = 0.5. Uz_Medio mixes the same way for parts facing
        ' unheated space; it stays zero when there are none, and its term then adds nothing.
        If SupAdiacenteNoRiscald > 0 Then
            Uz_Medio = (Uz_Ante * (SupAdiacenteNoRiscald - SupAdiacenteIsolata) + Uz_Post * SupAdiacenteIsolata) / SupAdiacenteNoRiscald
        End If

        ' Window U is weighted by replaced area. 50 of windows with 20 replaced, ante 2.8 and post
        ' 1.3, give (2.8 × 30 + 1.3 × 20) / 50 = 2.2.
        If AreaF > 0 Then
            UFin_Medio = (UFin_Ante * (AreaF - AreaFV) + UFin_Post * AreaFV) / AreaF
        End If

        If Single.IsNaN(coefftrasmVetro) Then
            coefftrasmVetro = 0
        End If

        coefftrasmPav = coefftrasmVetro

        For Mese As Integer = 0 To cmbIGEDIFICIO

            With ilProgetto.RisultatiPost

                ' Post roofs blend the covering colour with 0.3 for green roofs, weighted by area.
                ' Example: 80 at 0.6 and 20 green give (48 + 6) / 100 = 0.54.
                If AreaVerde + AreaCoperture > 0 Then
                    coeffRifl1 = (.ColoreCopertura * AreaCoperture + 0.3 * AreaVerde) / (AreaVerde + AreaCoperture)
                Else
                    coeffRifl1 = .ColoreCopertura
                End If

                .QsolO(Mese) = 0

                For Each Voce As KeyValuePair(Of String, Single) In OrientamentoVersi
                    Irr = .dct_Sole_per_beta_gamma(dictionarioXOrientamento(Voce.Key)).H_GG_SenzaOstruzioni(Mese) / 3.6

                    ' Each orientation's opaque gain is cut by its ventilated-wall percentage and
                    ' multiplied by the mean screen factor. Example: ombr 30 gives 0.7.
                    coeffRiduzione = 1
                    If RiduzioneApporti.ContainsKey(Voce.Key) Then
                        coeffRiduzione = 1 - RiduzioneApporti(Voce.Key) / 100
                    End If

                    .QsolO(Mese) += Voce.Value * coeffRiduzione * Irr * coefftrasmPav * OrientoViso(Voce.Key) * coeffRifl
                Next

                Irr = .dct_Sole_per_beta_gamma(dictionarioXOrientamento("-")).H_GG_SenzaOstruzioni(Mese) / 3.6
                .QsolCop(Mese) += (AreaCoperture + AreaVerde) * Irr * coefftrasmPav * coeffRifl1 * coeffRifl

                .QsolA(Mese) = 0

                ' Post window gains use each window's own shading coefficient.
                For Each Voce As KeyValuePair(Of String, Single) In OrientamentoFinestre
                    Irr = .dct_Sole_per_beta_gamma(dictionarioXOrientamento(Voce.Key)).H_GG_SenzaOstruzioni(Mese) / 3.6
                    .QsolA(Mese) += Voce.Value * Irr
                Next

                If ilProgetto.RisultatiAnte.DurataH(Mese) > 0 Then

                    DeltaTH = ilProgetto.Sostenibilita_SetPointH - ilProgetto.RisultatiPost.TComune(Mese)

                    GradiOre = DeltaTH * ilProgetto.RisultatiPost.DurataH(Mese) / 1000

                    ' Post losses use the mixed opaque, adjacent and window averages computed
                    ' above instead of the ante values.
                    .QtrH(Mese) = coefftrasmPav * (AreaRiscaldata - AreaF) * GradiOre
                    .QtrH(Mese) += Uz_Medio * SupAdiacenteNoRiscald * GradiOre * 0.5
                    .QtrH(Mese) += UFin_Medio * AreaF * GradiOre

                    .QvH(Mese) = 0.3 * DeltaTH * (1 / 3) * ilProgetto.RisultatiPost.DurataH(Mese) * Volume / 1000

                    .Potenza(Mese) = (.QtrH(Mese) + .QvH(Mese)) / ilProgetto.RisultatiPost.DurataH(Mese)

                End If

                If ilProgetto.RisultatiAnte.DurataC(Mese) > 0 Then

                    DeltaTC = ilProgetto.Sostenibilita_SetPointC - ilProgetto.RisultatiPost.TComune(Mese)

                    GradiOre = DeltaTC * ilProgetto.RisultatiPost.DurataC(Mese) / 1000

                    .QtrC(Mese) = coefftrasmPav * (AreaRiscaldata - AreaF) * GradiOre
                    .QtrC(Mese) += Uz_Medio * SupAdiacenteNoRiscald * GradiOre * 0.5
                    .QtrC(Mese) += UFin_Medio * AreaF * GradiOre

                    .QvC(Mese) = 0.3 * DeltaTC * (1 / 3) * ilProgetto.RisultatiPost.DurataC(Mese) * Volume / 1000

                End If

                ' Gains and needs follow the same scaling, 0.9 weighting and zero floors as the
                ' ante pass.
                .Qgn(Mese) = Superficie_Utile * .ApportiInterni

                If ilProgetto.RisultatiAnte.DurataH(Mese) > 0 Then
                    .QsolO(Mese) *= ilProgetto.RisultatiAnte.DurataH(Mese) / 24
                    .QsolA(Mese) *= ilProgetto.RisultatiAnte.DurataH(Mese) / 24
                    .QsolCop(Mese) *= ilProgetto.RisultatiAnte.DurataH(Mese) / 24
                    .Qgn(Mese) *= ilProgetto.RisultatiAnte.DurataH(Mese) / 1000
                ElseIf ilProgetto.RisultatiAnte.DurataC(Mese) > 0 Then
                    .QsolO(Mese) *= ilProgetto.RisultatiAnte.DurataC(Mese) / 24
                    .QsolA(Mese) *= ilProgetto.RisultatiAnte.DurataC(Mese) / 24
                    .QsolCop(Mese) *= ilProgetto.RisultatiAnte.DurataC(Mese) / 24
                    .Qgn(Mese) *= ilProgetto.RisultatiAnte.DurataC(Mese) / 1000
                End If

                .Qapp(Mese) = .Qgn(Mese) + .QsolA(Mese) + .QsolO(Mese) + .QsolCop(Mese)

                If ilProgetto.RisultatiAnte.DurataH(Mese) > 0 Then

                    .Qhnd(Mese) = .QtrH(Mese) + .QvH(Mese) - 0.9 * .Qapp(Mese)
                    If .Qhnd(Mese) < 0 Then
                        .Qhnd(Mese) = 0
                    End If

                    'energia unitaria
                    .Energia(Mese) = If(Superficie_Utile > 0, .Qhnd(Mese) / Superficie_Utile, 0)

                End If

                If ilProgetto.RisultatiAnte.DurataW(Mese) > 0 Then
                    .Qwnd(Mese) = ilProgetto.GetQwnd(Mese)
                End If

                If ilProgetto.RisultatiAnte.DurataC(Mese) > 0 Then

                    .Qcnd(Mese) = .Qapp(Mese) - (.QtrC(Mese) + .QvC(Mese)) * 0.9

                    If .Qcnd(Mese) < 0 Then
                        .Qcnd(Mese) = 0
                    End If

                End If

            End With

        Next

        ' ----------------------------------------------------------------------
        ' --------------------  CALCOLO DEI PANNELLI SOLARI  -------------------
        ' ----------------------------------------------------------------------
        Dim Pannello_Solare_Th As clSolare
        Dim singolo_pannello As clSolare.SingoloPannello
        Dim QElth_tot As Single

        ' B = 1 fills the ante set and B = 2 the post set; S selects the set being written.
        For B As Integer = 1 To 2

            If B = 1 Then
                S = ilProgetto.RisultatiAnte
            Else
                S = ilProgetto.RisultatiPost
            End If

            QElth_tot = 0

            ' QElth_tot sums the drawn areas of all thermal panels in this set. Each panel later
            ' receives demand in proportion to its own area; areas 6 and 4 give shares 0.6 and
            ' 0.4.
            For G As Integer = 0 To S.PannelliTh.Count - 1

                QElth_tot += AreeSolareTermico(S.PannelliTh(G).GUID)

            Next

            For i As Integer = 0 To S.PannelliTh.Count - 1

                PTh = S.PannelliTh(i)
                ' Required panel area is Sostenibilita_NordCentroSud × hot-water volume / 50, and
                ' storage is 55 per unit of that area. Example: factor 1.2 and volume 200 give 4.8
                ' and 264.
                PTh.fabbisogno = ilProgetto.Sostenibilita_pVolACS
                PTh.Superficie = ilProgetto.Sostenibilita_NordCentroSud * ilProgetto.Sostenibilita_pVolACS / 50
                PTh.VolAccumulo = 55 * PTh.Superficie
                ' Row spacing applies only with more than one row. Summer spacing is height × 2,
                ' 2.2 or 2.3, and yearly spacing is height × 2.6, 3.2 or 3.5, for tilts up to 30,
                ' up to 45 and above. Example: height 1 and tilt 40 give 2.2 and 3.2.
                PTh.distanzaEstiva = IIf(PTh.numFile > 1, IIf(PTh.inclinazione <= 30, PTh.altezza * 2, IIf(PTh.inclinazione <= 45, PTh.altezza * 2.2, PTh.altezza * 2.3)), 0)
                PTh.distanzaAnnuale = IIf(PTh.numFile > 1, IIf(PTh.inclinazione <= 30, PTh.altezza * 2.6, IIf(PTh.inclinazione <= 45, PTh.altezza * 3.2, PTh.altezza * 3.5)), 0)

                ' Power and exchanger power are 400 per unit of required area; flow rate is a
                ' tenth of that.
                PTh.potenza = 400 * PTh.Superficie
                PTh.potenzascambiatore = 400 * PTh.Superficie
                PTh.portata = (400 * PTh.Superficie) / 10
                PTh.SuperficieDisponibile = AreeSolareTermico(PTh.GUID)

                ' A new calculator is built for each panel and given fixed inputs. Its monthly
                ' arrays are indexed from 1, so reads and writes below shift by one against the
                ' 0-based result arrays.
                Pannello_Solare_Th = New clSolare("",
                                                Programma.Nome_db,
                                                ClGlobal.folderTemp, True, True, False, True)

                Pannello_Solare_Th.Latitudine = ilProgetto.Latitudine
                Pannello_Solare_Th.Latitudine_Sessagesimale = ilProgetto.Latitudine
                Pannello_Solare_Th.Comune = ilProgetto.Comune
                Pannello_Solare_Th.Azimut = CInt(PTh.azimut)
                Pannello_Solare_Th.Inclinazione = CInt(PTh.inclinazione)

                Pannello_Solare_Th.IdCollettore = -1
                Pannello_Solare_Th.NomeCollettore = ""

                Pannello_Solare_Th.numPannelli = 1
                Pannello_Solare_Th.AreaINPUT_o_MinimaNecessaria = 1
                Pannello_Solare_Th.AreaSingoloPannello_DaARCHIVIO = 0
                Pannello_Solare_Th.intRiflettivitàSuolo = 0.2
                Pannello_Solare_Th.boolCalcolaAreaMinimaNecessaria = False
                Pannello_Solare_Th.Pannelli = New List(Of clSolare.SingoloPannello)

                Pannello_Solare_Th.boolFrazioneAnnua_ACS = True
                Pannello_Solare_Th.boolFrazioneAnnua_RISC = True

                ' Servizi 0, 1 and 2 select heating, hot water, or both; Choose is 1-based, hence
                ' the + 1.
                Pannello_Solare_Th.cmbACS_Riscaldamento = CType(Choose(PTh.Servizi + 1, clSolare.E_SERVIZIO.H, clSolare.E_SERVIZIO.W, clSolare.E_SERVIZIO.HW), clSolare.E_SERVIZIO)

                Pannello_Solare_Th.dblFrazioneF_ACS = 60
                Pannello_Solare_Th.dblFrazioneF_RISC = 60
                Pannello_Solare_Th.dblPercGennaio_ACS = 60
                Pannello_Solare_Th.dblPercFebbraio_ACS = 60
                Pannello_Solare_Th.dblPercMarzo_ACS = 60
                Pannello_Solare_Th.dblPercAprile_ACS = 60
                Pannello_Solare_Th.dblPercMaggio_ACS = 60
                Pannello_Solare_Th.dblPercGiugno_ACS = 60
                Pannello_Solare_Th.dblPercLuglio_ACS = 60
                Pannello_Solare_Th.dblPercAgosto_ACS = 60
                Pannello_Solare_Th.dblPercSettembre_ACS = 60
                Pannello_Solare_Th.dblPercOttobre_ACS = 60
                Pannello_Solare_Th.dblPercNovembre_ACS = 60
                Pannello_Solare_Th.dblPercDicembre_ACS = 60

                Pannello_Solare_Th.dblPercGennaio_RISC = 60
                Pannello_Solare_Th.dblPercFebbraio_RISC = 60
                Pannello_Solare_Th.dblPercMarzo_RISC = 60
                Pannello_Solare_Th.dblPercAprile_RISC = 60
                Pannello_Solare_Th.dblPercMaggio_RISC = 60
                Pannello_Solare_Th.dblPercGiugno_RISC = 60
                Pannello_Solare_Th.dblPercLuglio_RISC = 60
                Pannello_Solare_Th.dblPercAgosto_RISC = 60
                Pannello_Solare_Th.dblPercSettembre_RISC = 60
                Pannello_Solare_Th.dblPercOttobre_RISC = 60
                Pannello_Solare_Th.dblPercNovembre_RISC = 60
                Pannello_Solare_Th.dblPercDicembre_RISC = 60

                Pannello_Solare_Th.FabbisognoImposto = True
                Pannello_Solare_Th.boolFrazioneAnnua_ACS = True
                Pannello_Solare_Th.dblFrazioneF_ACS = 60
                Pannello_Solare_Th.boolFrazioneAnnua_RISC = True
                Pannello_Solare_Th.dblFrazioneF_RISC = 60

                Pannello_Solare_Th.cmbTipoDiSistema = 0

                Pannello_Solare_Th.Acc_cmbUbicazioneAccumulo = cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato
                Pannello_Solare_Th.dblCapacitaAccumulo = 55 * PTh.Superficie

                Pannello_Solare_Th.Acc_checkRicavaKboll = False
                Pannello_Solare_Th.Acc_Kboll = 1
                Pannello_Solare_Th.Acc_Tetas = 60

                ' Tipo 0 to 3 loads standard collector −1 to −4; any other value loads none.
                Select Case PTh.Tipo

                    Case 0

                        Pannello_Solare_Th.CaricaDati_PannelloSolare_STANDARD(-1, True)

                    Case 1

                        Pannello_Solare_Th.CaricaDati_PannelloSolare_STANDARD(-2, True)

                    Case 2

                        Pannello_Solare_Th.CaricaDati_PannelloSolare_STANDARD(-3, True)

                    Case 3

                        Pannello_Solare_Th.CaricaDati_PannelloSolare_STANDARD(-4, True)

                End Select

                ' Loop loss coefficient is a1 + 40 × a2 + (5 + 0.5 × area) / area, using the
                ' required area. With area 4 the last term is 7 / 4 = 1.75.
                Pannello_Solare_Th.ULoop = Pannello_Solare_Th.a1 + 40 * Pannello_Solare_Th.a2 + (5 + 0.5F * PTh.Superficie) / (PTh.Superficie)
                Pannello_Solare_Th.EtaLoop = 80
                Pannello_Solare_Th.Ust = 78

                ' The calculator's demand is this panel's area share of the set's monthly heating
                ' need, hot-water need, or both.
                If Pannello_Solare_Th.cmbACS_Riscaldamento = clSolare.E_SERVIZIO.H OrElse Pannello_Solare_Th.cmbACS_Riscaldamento = clSolare.E_SERVIZIO.HW Then

                    For p1 As Integer = 1 To cmbIGLIVELLI
                        Pannello_Solare_Th.QH_gn_out(p1) = S.Qhnd(p1 - 1) * AreeSolareTermico(PTh.GUID) / QElth_tot
                    Next

                End If

                If Pannello_Solare_Th.cmbACS_Riscaldamento = clSolare.E_SERVIZIO.W OrElse Pannello_Solare_Th.cmbACS_Riscaldamento = clSolare.E_SERVIZIO.HW Then

                    For p1 As Integer = 1 To cmbIGLIVELLI
                        Pannello_Solare_Th.Q_gn_w_out(p1) = S.Qwnd(p1 - 1) * AreeSolareTermico(PTh.GUID) / QElth_tot
                    Next

                End If

                singolo_pannello = New clSolare.SingoloPannello
                singolo_pannello.Numero = 1
                singolo_pannello.Area = AreeSolareTermico(PTh.GUID)
                singolo_pannello.Azimut = PTh.azimut
                singolo_pannello.Inclinazione = PTh.inclinazione

                Pannello_Solare_Th.Pannelli.Add(singolo_pannello)

                ' Results are read only after CalcolaTUTTO. Energia combines both services'
                ' output, EnergiaSol holds the solar part and EnergiaRichiesta the demand assigned
                ' to this panel.
                Pannello_Solare_Th.CalcolaTUTTO(Nothing)

                For q As Integer = 0 To cmbIGEDIFICIO

                    PTh.Energia(q) = Pannello_Solare_Th.QH_gn_out(q + 1)
                    PTh.Energia(q) += Pannello_Solare_Th.Q_gn_w_out(q + 1)

                    PTh.EnergiaSol(q) = Pannello_Solare_Th.Q_sol_out_H(q + 1)
                    PTh.EnergiaSol(q) += Pannello_Solare_Th.Q_sol_out_W(q + 1)

                    If Pannello_Solare_Th.cmbACS_Riscaldamento = clSolare.E_SERVIZIO.H OrElse Pannello_Solare_Th.cmbACS_Riscaldamento = clSolare.E_SERVIZIO.HW Then
                        PTh.EnergiaRichiesta(q) = S.Qhnd(q) * AreeSolareTermico(PTh.GUID) / QElth_tot
                    End If

                    If Pannello_Solare_Th.cmbACS_Riscaldamento = clSolare.E_SERVIZIO.W OrElse Pannello_Solare_Th.cmbACS_Riscaldamento = clSolare.E_SERVIZIO.HW Then
                        PTh.EnergiaRichiesta(q) += S.Qwnd(q) * AreeSolareTermico(PTh.GUID) / QElth_tot
                    End If

                    PTh.frazioneH(q) = Pannello_Solare_Th.FrazioneSolare_H(q + 1)
                    PTh.frazioneW(q) = Pannello_Solare_Th.FrazioneSolare_W(q + 1)

                Next

                ' Solar contributions accumulate into QhndTh and QwndTh. The generator section
                ' subtracts these from the needs, so this section must run first.
                For q As Integer = 0 To cmbIGEDIFICIO

                    S.QhndTh(q) += Pannello_Solare_Th.Q_sol_out_H(q + 1)

                    S.QwndTh(q) += Pannello_Solare_Th.Q_sol_out_W(q + 1)

                Next

            Next

        Next

        ' ----------------------------------------------------------------------
        ' --------------------   CALCOLO GENERATORI DI CALORE  -----------------
        ' ----------------------------------------------------------------------

        Dim QhPdc As Single
        Dim QwPdc As Single
        Dim PwPdc As Single
        Dim Coeff_co22 As Single
        Dim Qfabb As Single
        Dim cop As Single
        Dim qpdc2 As Single

        'pre/post operam
        For b As Integer = 1 To 2

            If b = 1 Then
                S = ilProgetto.RisultatiAnte
            Else
                S = ilProgetto.RisultatiPost
            End If

            ' prez1, prez2 and prez3 sum the weights of all heating, hot-water and cooling
            ' generators. Types 0–2, 6 and 7 weigh Potenza × RendimentoCaldaia, and types 3–5
            ' weigh plain Potenza. Only types 3–5 add cooling, through PotenzaFreddo.
            prez1 = 0
            prez2 = 0
            prez3 = 0

            For h As Integer = 0 To S.Generatori.Count - 1

                cw = S.Generatori(h)

                Select Case cw.Tipo

                    Case 0, 1, 2

                        If cw.Riscalda Then prez1 += cw.Potenza * cw.RendimentoCaldaia

                        If cw.ACS Then prez2 += cw.Potenza * cw.RendimentoCaldaia

                    Case 3, 4, 5

                        If cw.Riscalda Then prez1 += cw.Potenza

                        If cw.ACS Then prez2 += cw.Potenza

                        If cw.Raffresca Then prez3 += cw.PotenzaFreddo

                    Case 6, 7

                        If cw.Riscalda Then prez1 += cw.Potenza * cw.RendimentoCaldaia

                        If cw.ACS Then prez2 += cw.Potenza * cw.RendimentoCaldaia

                End Select

            Next

            For h As Integer = 0 To S.Generatori.Count - 1

                cw = S.Generatori(h)

                scritto = False

                ' Reset for each generator, so the totals hold only this generator's hours.
                Qio1 = 0
                Qio2 = 0
                Qio3 = 0

                For k As Integer = 0 To cmbIGEDIFICIO

                    If cw.Riscalda Then

                        ' Each generator's share of the net need (need minus solar) is its own
                        ' weight over the total weight. Example: boilers of 20 and 10 with
                        ' efficiency 0.9 give prez1 27 and shares 18/27 and 9/27. Heat pumps (pdc)
                        ' multiply by Potenza alone.
                        cw.Qhnd(k) = (S.Qhnd(k) - S.QhndTh(k)) / prez1

                        If cw.Qhnd(k) < 0 Then cw.Qhnd(k) = 0

                        If cw.pdc Then

                            ' For a heat pump, the monthly share is also turned into a mean power
                            ' over the heating hours. PhDisAvanzo keeps the amount by which that
                            ' power exceeds Potenza, floored at zero.
                            QhPdc = cw.Qhnd(k) * cw.Potenza

                            If S.DurataH(k) > 0 Then PhPdc = QhPdc / S.DurataH(k)

                            cw.Qhnd(k) = QhPdc

                            If QhPdc > 0 Then

                                cw.QhndDisAvanzo(k) = 0

                                cw.PhDisAvanzo(k) = PhPdc - cw.Potenza

                                If cw.PhDisAvanzo(k) < 0 Then cw.PhDisAvanzo(k) = 0

                            End If

                        Else
                            cw.Qhnd(k) *= cw.Potenza * cw.RendimentoCaldaia

                        End If

                        ' Heating hours count toward Qio1 for types 0–5; types 6 and 7 end with a
                        ' zero heating share.
                        Select Case cw.Tipo

                            Case 0, 1, 2

                                Qio1 += S.DurataH(k)

                            Case 3, 4, 5

                                Qio1 += S.DurataH(k)

                            Case 6

                                cw.Qhnd(k) = 0

                            Case 7

                                cw.Qhnd(k) = 0

                        End Select

                    End If

                    If cw.ACS Then

                        ' Hot water is split over prez2 the same way, and the month's hot-water
                        ' hours are always added to Qio2.
                        cw.Qwnd(k) = (S.Qwnd(k) - S.QwndTh(k)) / prez2

                        If cw.Qwnd(k) < 0 Then cw.Qwnd(k) = 0

                        If cw.pdc Then

                            QwPdc = cw.Qwnd(k) * cw.Potenza
                            PwPdc = QwPdc / S.DurataW(k)

                            cw.Qwnd(k) = QwPdc

                            If QwPdc > 0 Then

                                cw.QwndDisAvanzo(k) = 0

                                cw.PwDisAvanzo(k) = PwPdc - cw.Potenza

                                If cw.PwDisAvanzo(k) < 0 Then cw.PwDisAvanzo(k) = 0

                            End If
                        Else
                            cw.Qwnd(k) *= cw.Potenza * cw.RendimentoCaldaia

                        End If

                        Select Case cw.Tipo

                            Case 0, 1, 2

                            Case 3, 4, 5, 6

                            Case 7

                        End Select

                        Qio2 += S.DurataW(k)

                    End If

                    If cw.Raffresca Then

                        ' Cooling splits S.Qcnd by PotenzaFreddo over prez3 and adds cooling hours
                        ' to Qio3.
                        cw.QCnd(k) = S.Qcnd(k) / prez3

                        If cw.QCnd(k) < 0 Then cw.QCnd(k) = 0

                        cw.QCnd(k) *= cw.PotenzaFreddo

                        Qio3 += S.DurataC(k)

                    End If

                Next

                ' Terminal efficiency is chosen by Terminali 0–3, and distribution efficiency is
                ' fixed at 0.9. Their product with generation efficiency is the overall
                ' efficiency; for example 0.9408 × 0.9 × 0.92 ≈ 0.779.
                cw.RendimentoTerminali = Choose(cw.Terminali + 1, 0.9408, 0.9118, 0.9409, 0.9118)
                cw.RendimentoDistribuzione = 0.9

                Select Case cw.Tipo

                    Case 0, 1, 2

                        cw.RendimentoGenerazione = cw.RendimentoCaldaia
                        ' Pump and auxiliary power for boilers. For Potenza 24000, Wpompe = 100 +
                        ' 14.4 = 114.4 and Waux = 45 × 24^0.48 ≈ 207, or 45 × 7.2^0.48 ≈ 116 when
                        ' condensing. Types 3–7 have none.
                        cw.Wpompe = 100 + (2 * cw.Potenza * 0.3) / 1000
                        cw.Waux = 45 * (cw.Potenza * IIf(cw.Condensazione, 0.3, 1.0) / 1000) ^ 0.48

                    Case 3, 4, 5, 6

                        cw.RendimentoGenerazione = cw.COP
                        cw.RendimentoGenerazioneFreddo = cw.EER

                        cw.Wpompe = 0
                        cw.Waux = 0

                    Case 7

                        cw.RendimentoGenerazione = cw.RendimentoCaldaia
                        cw.Wpompe = 0
                        cw.Waux = 0

                End Select

                cw.RendimentoComplessivo = cw.RendimentoTerminali * cw.RendimentoDistribuzione * cw.RendimentoGenerazione

                ' Heating value and CO2 factor are chosen by fuel name in lower case. A name
                ' outside these five leaves the generator's existing values. scritto marks
                ' electric generators, whose delivered energy is added to the monthly electric
                ' figures below.
                Select Case cw.Combustibile.ToLower

                    Case "metano"

                        cw.PCI = 9.45

                        cw.fattoreco2Combustibile = 0.1969 'Kg/kw

                    Case "gpl"

                        cw.PCI = 24.44

                        cw.fattoreco2Combustibile = 0.2284 'Kg/kw

                    Case "gasolio"

                        cw.PCI = 11.86 'kw/kg

                        cw.fattoreco2Combustibile = 0.2642 'Kg/kw

                    Case "biomassa"

                        cw.PCI = 11.86 'kw/kg

                        cw.fattoreco2Combustibile = 0.0412 'Kg/kw

                    Case "energia elettrica"

                        cw.PCI = 1

                        cw.fattoreco2Combustibile = 0.4332 'Kg/kw

                        scritto = True

                End Select

                ' For heat pumps, each month's energy is divided by terminal and distribution
                ' efficiency times the COP at that month's temperature, times PCI. Other
                ' generators divide their totals by overall efficiency times PCI.
                If cw.pdc Then

                    For k As Integer = 0 To cmbIGEDIFICIO

                        If cw.Riscalda Then

                            cw.Consumo += cw.Qhnd(k) / (cw.RendimentoTerminali * cw.RendimentoDistribuzione * cw.CalcolaCOP(S.TComune(k)) * cw.PCI)

                        End If

                        If cw.ACS Then

                            cw.Consumo += cw.Qwnd(k) / (cw.RendimentoTerminali * cw.RendimentoDistribuzione * cw.CalcolaCOP(S.TComune(k)) * cw.PCI)

                        End If

                    Next

                Else

                    If cw.Riscalda Then cw.Consumo = cw.QhndT / (cw.RendimentoComplessivo * cw.PCI)

                    If cw.ACS Then cw.Consumo += cw.QwndT / (cw.RendimentoComplessivo * cw.PCI)

                End If

                If cw.Raffresca Then
                    cw.Consumo += cw.QcndT / (cw.RendimentoTerminali * cw.RendimentoDistribuzione * cw.RendimentoGenerazioneFreddo * cw.PCI)
                End If

                ' CO2 is consumption × factor × PCI, that is, the energy content times the factor.
                cw.CO2Combustibile = cw.Consumo * cw.fattoreco2Combustibile * cw.PCI

                ' Auxiliary electricity is hours × (pump + aux power) / 1000. A hot-water
                ' generator uses only its hot-water hours; otherwise heating and cooling hours add
                ' up. Example: 2000 h × 300 / 1000 = 600.
                If cw.ACS Then

                    cw.EnergiaElettricaAux = (Qio2 * (cw.Wpompe + cw.Waux)) / 1000 'coeff pompe ACS

                Else

                    If cw.Riscalda Then
                        cw.EnergiaElettricaAux = (Qio1 * (cw.Wpompe + cw.Waux)) / 1000
                    End If

                    If cw.Raffresca Then cw.EnergiaElettricaAux += (Qio3 * (cw.Wpompe + cw.Waux)) / 1000
                End If

                cw.fattoreco2EnergiaElettrica = 0.4332

                cw.Co2EnergiaElettricaAux = cw.EnergiaElettricaAux * cw.fattoreco2EnergiaElettrica

                ' Yearly CO2 absorbed per tree is chosen by Sostenibilita_Albero, and unknown
                ' values fall back to 20. Example: 1900 of CO2 with 190 gives 10 trees.
                Select Case ilProgetto.Sostenibilita_Albero

                    Case 0

                        Coeff_co22 = 20

                    Case 1

                        Coeff_co22 = 85

                    Case 2

                        Coeff_co22 = 140

                    Case 3

                        Coeff_co22 = 155

                    Case 4

                        Coeff_co22 = 190

                    Case Else

                        Coeff_co22 = 20

                End Select

                'Alberi ricavati come (Co2Combustibile + Co2Elettrico) / Coeff_co22
                cw.Alberi = (cw.CO2Combustibile + cw.Co2EnergiaElettricaAux) / Coeff_co22

                ' Set totals for trees, fuel CO2 by fuel, electric CO2 including auxiliaries, and
                ' consumption by fuel.
                S.Consumo_Alberi += cw.Alberi
                S.Consumo_Co2Comb += cw.CO2Combustibile

                Select Case cw.Combustibile.ToLower
                    Case "metano"
                        S.Consumo_Co2Comb_gas += cw.CO2Combustibile

                    Case "gpl"
                        S.Consumo_Co2Comb_gpl += cw.CO2Combustibile

                    Case "gasolio"
                        S.Consumo_Co2Comb_gasoli += cw.CO2Combustibile

                    Case "biomassa"
                        S.Consumo_Co2Comb_bio += cw.CO2Combustibile

                    Case "energia elettrica"

                        S.Consumo_Co2Enel += cw.CO2Combustibile

                End Select

                S.Consumo_Co2Enel += cw.Co2EnergiaElettricaAux
                S.Consumo_EnEl += cw.EnergiaElettricaAux

                Select Case cw.Combustibile.ToLower
                    Case "metano"
                        S.Consumo_Metano += cw.Consumo

                    Case "gpl"
                        S.Consumo_GPL += cw.Consumo

                    Case "gasolio"
                        S.Consumo_Gasolio += cw.Consumo

                    Case "biomassa"
                        S.Consumo_Biomassa += cw.Consumo

                    Case "energia elettrica"

                        S.Consumo_EnEl += cw.Consumo

                End Select

                ' Monthly auxiliary electricity goes to heating, hot water and cooling in
                ' proportion to each service's share of the month's total load Qfabb, times the
                ' service hours. Electric generators also add the delivered energy divided by the
                ' overall efficiency.
                For h1 As Integer = 0 To cmbIGEDIFICIO

                    Qfabb = 0

                    If cw.Riscalda Then Qfabb = cw.Qhnd(h1)
                    If cw.ACS Then Qfabb += cw.Qwnd(h1)

                    If cw.Raffresca Then Qfabb += cw.QCnd(h1)

                    If cw.Qhnd(h1) > 0 Then

                        If cw.ACS Then

                            If cw.Riscalda Then cw.EnEl_H(h1) = cw.Qhnd(h1) / Qfabb * S.DurataW(h1) * (cw.Wpompe + cw.Waux) / 1000

                        Else

                            If cw.Riscalda Then cw.EnEl_H(h1) = cw.Qhnd(h1) / Qfabb * S.DurataH(h1) * (cw.Wpompe + cw.Waux) / 1000

                        End If

                        If scritto Then
                            cw.EnEl_H(h1) += cw.Qhnd(h1) / cw.RendimentoComplessivo
                        End If

                    End If

                    If cw.Qwnd(h1) > 0 Then

                        If cw.ACS Then

                            cw.EnEl_W(h1) = cw.Qwnd(h1) / Qfabb * S.DurataW(h1) * (cw.Wpompe + cw.Waux) / 1000

                        End If

                        If scritto Then
                            cw.EnEl_W(h1) += cw.Qwnd(h1) / cw.RendimentoComplessivo
                        End If

                    End If

                    If cw.QCnd(h1) > 0 Then

                        If cw.Raffresca Then

                            cw.EnEl_C(h1) = cw.QCnd(h1) / Qfabb * S.DurataC(h1) * (cw.Wpompe + cw.Waux) / 1000

                        End If

                        If scritto Then
                            cw.EnEl_C(h1) += cw.QCnd(h1) / cw.RendimentoComplessivo
                        End If

                    End If

                Next

                'Spese energia elettrica PDC
                If cw.Tipo = 5 Then

                    ' For type 5, qpdc is the largest monthly mean load (Qfabb over the month's
                    ' hours), and cop is the COP at that month's temperature. Example: 3600 over
                    ' 30 days gives 5; with COP 4, wel is 1.25.
                    cw.qpdc = 0

                    cop = cw.COP

                    For h2 As Integer = 0 To cmbIGEDIFICIO

                        Qfabb = 0

                        If cw.Riscalda Then Qfabb = cw.Qhnd(h2)
                        If cw.ACS Then Qfabb += cw.Qwnd(h2)
                        If cw.Raffresca Then Qfabb += cw.QCnd(h2)

                        ' Day counts come from a fixed non-leap year, so February always has 28
                        ' days.
                        qpdc2 = Qfabb / (24 * DateTime.DaysInMonth(2010, h2 + 1))

                        If cw.qpdc < qpdc2 Then
                            cop = cw.CalcolaCOP(S.TComune(h2))
                            cw.qpdc = qpdc2
                        End If

                    Next

                    If Not cop = 0 Then cw.wel = cw.qpdc / cop

                    ' The heat drawn from the source is load minus electric input. S.Snecessaria
                    ' and Sdisponibile are both summed over the type-5 generators.
                    cw.qTerm = cw.qpdc - cw.wel

                    ' Required source area is qTerm over Qter / 1000. Example: qTerm 3.75 and Qter
                    ' 50 give 75.
                    cw.Snecessaria = cw.qTerm / (cw.Qter / 1000)
                    S.Snecessaria += cw.Snecessaria

                    S.Sdisponibile += cw.Sdisponibile

                End If

            Next

        Next

        ' ----------------------------------------------------------------------
        ' --------------------   CALCOLO INFRASTRUTTURA DI RICARICA  -----------
        ' ----------------------------------------------------------------------

        'Pre/Post operam
        For b As Integer = 1 To 2

            If b = 1 Then
                S = ilProgetto.RisultatiAnte
            Else
                S = ilProgetto.RisultatiPost
            End If

            ' Per charging point: recharge time is capacity / power, weekly charges are Media × 7
            ' / Autonomia, and monthly charges are days × Media / Autonomia. Example: Media 40,
            ' Autonomia 200 and 30 days give 6 charges; capacity 50 and power 10 give 5 h each, 30
            ' h and 300 of energy. Zero power or zero range leaves those values unchanged.
            For h As Integer = 0 To S.Colonnine.Count - 1

                If Not S.Colonnine(h).Potenza = 0 Then S.Colonnine(h).TRicarica = S.Colonnine(h).Capacita / S.Colonnine(h).Potenza

                If Not S.Colonnine(h).Autonomia = 0 Then S.Colonnine(h).NumMedioRicariche = S.Colonnine(h).Media * 7 / S.Colonnine(h).Autonomia

                For h1 As Integer = 0 To cmbIGEDIFICIO

                    If Not S.Colonnine(h).Autonomia = 0 Then S.Colonnine(h).Q(h1) = DateTime.DaysInMonth(2010, h1 + 1) * S.Colonnine(h).Media / S.Colonnine(h).Autonomia

                    S.Colonnine(h).tRic(h1) = S.Colonnine(h).Q(h1) * S.Colonnine(h).TRicarica

                    S.Colonnine(h).Energia(h1) = S.Colonnine(h).tRic(h1) * S.Colonnine(h).Potenza

                    ' Each month's energy adds to electric consumption and to electric CO2 at
                    ' 0.4332, the same factor used for generator auxiliaries.
                    S.Consumo_EnEl += S.Colonnine(h).Energia(h1)

                    S.Consumo_Co2Enel += S.Colonnine(h).Energia(h1) * 0.4332

                Next

            Next

        Next

        ' ----------------------------------------------------------------------
        ' --------------------   CALCOLO ILLUMINAZIONE  ------------------------
        ' ----------------------------------------------------------------------

        For b As Integer = 1 To 2

            If b = 1 Then
                S = ilProgetto.RisultatiAnte
            Else
                S = ilProgetto.RisultatiPost
            End If

            For h As Integer = 0 To S.Illuminazione.Count - 1

                ' The ante set, and intervention type 0, keep the lamps as they are. Otherwise the
                ' post set scales by the chosen lamp efficiency over the present lamp's
                ' efficiency.
                If ilProgetto.Sostenibilita_TipoIntervento = 0 Or b = 1 Then

                    coeffLuci = 1

                Else

                    coeffLuci = clSostenibilita_Illuminazione.Efficienza(ilProgetto.Sostenibilita_Luci)
                    coeffLuci /= clSostenibilita_Illuminazione.Efficienza(S.Illuminazione(h).Tipo)

                End If

                ' Automatic control lowers energy to 0.76 for uses 0, 1 and 3, and to 0.72 for use
                ' 2; other uses stay unchanged.
                If S.Illuminazione(h).controlloAuto Then

                    Select Case ilProgetto.Sostenibilita_Uso

                        Case 0, 1, 3
                            coeffLuci *= 0.76

                        Case 2
                            coeffLuci *= 0.72

                    End Select

                End If

                For h1 As Integer = 0 To cmbIGEDIFICIO

                    ' Monthly energy is count × power / 1000 × days × daily hours × coefficient.
                    ' Example: 10 lamps of 60 W for 30 days at 8 h give 0.6 × 240 = 144, or 109.44
                    ' at 0.76.
                    S.Illuminazione(h).Energia(h1) = S.Illuminazione(h).numero * S.Illuminazione(h).Potenza / 1000

                    S.Illuminazione(h).Energia(h1) *= DateTime.DaysInMonth(2010, h1 + 1) * ilProgetto.Sostenibilita_OreLuci

                    S.Illuminazione(h).Energia(h1) *= coeffLuci

                    S.Consumo_EnEl += S.Illuminazione(h).Energia(h1)

                    S.Consumo_Co2Enel += S.Illuminazione(h).Energia(h1) * 0.4332

                Next

            Next

        Next

        ' ----------------------------------------------------------------------
        ' --------------------   CALCOLO FOTOVOLTAICO  -------------------------
        ' ----------------------------------------------------------------------

        Dim Pannello_Solare As clSolarePhv
        Dim singolo_pannelloFv As clSolare.SingoloPannello
        Dim Differenza As Single

        ' The four monthly buffers are sized once and cleared for each set.
        ReDim enpompe(cmbIGLIVELLI - 1)
        ReDim enaux(cmbIGLIVELLI - 1)
        ReDim enfreddo(cmbIGLIVELLI - 1)
        ReDim enlocali(cmbIGLIVELLI - 1)

        For b As Integer = 1 To 2

            If b = 1 Then
                S = ilProgetto.RisultatiAnte
            Else
                S = ilProgetto.RisultatiPost
            End If

            Array.Clear(enpompe, 0, cmbIGLIVELLI)
            Array.Clear(enaux, 0, cmbIGLIVELLI)
            Array.Clear(enfreddo, 0, cmbIGLIVELLI)
            Array.Clear(enlocali, 0, cmbIGLIVELLI)

            ' enpompe, enaux and enfreddo sum the generators' monthly electric use for heating,
            ' hot water and cooling. enlocali adds charging points and lights flagged foto.
            For h As Integer = 0 To S.Generatori.Count - 1
                cw = S.Generatori(h)
                For h1 As Integer = 0 To cmbIGEDIFICIO

                    enpompe(h1) += cw.EnEl_H(h1)
                    enaux(h1) += cw.EnEl_W(h1)
                    enfreddo(h1) += cw.EnEl_C(h1)

                Next
            Next

            For h As Integer = 0 To S.Colonnine.Count - 1

                For h1 As Integer = 0 To cmbIGEDIFICIO

                    'energia delle colonnine che può essere prodotta dai pannelli fotovoltaici
                    If S.Colonnine(h).foto Then enlocali(h1) += S.Colonnine(h).Energia(h1)

                Next

            Next

            For h As Integer = 0 To S.Illuminazione.Count - 1

                For h1 As Integer = 0 To cmbIGEDIFICIO

                    'energia delle luci che può essere prodotta dai pannelli fotovoltaici
                    If S.Illuminazione(h).foto Then enlocali(h1) += S.Illuminazione(h).Energia(h1)

                Next

            Next

            ' AreaWW totals the drawn PV area, so each panel takes its area share of the electric
            ' load. Areas 30 and 10 take 75% and 25%.
            AreaWW = 0

            For h As Integer = 0 To S.PannelliFv.Count - 1

                PPV = S.PannelliFv(h)
                AreaWW += AreeFotovoltaico(PPV.GUID)

            Next

            For h As Integer = 0 To S.PannelliFv.Count - 1

                PPV = S.PannelliFv(h)

                Pannello_Solare = New clSolarePhv("",
                                                  Programma.Nome_db,
                                                  ClGlobal.folderTemp, True, True)

                Pannello_Solare.Latitudine = ilProgetto.Latitudine
                Pannello_Solare.Latitudine_Sessagesimale = ilProgetto.Latitudine
                Pannello_Solare.Comune = ilProgetto.Comune
                ' The calculator's azimuth is set to 0, while the single panel passes its own
                ' azimuth.
                Pannello_Solare.Azimut = 0
                Pannello_Solare.Inclinazione = PPV.inclinazione

                Pannello_Solare.IdCollettore = -1
                Pannello_Solare.NomeCollettore = ""

                Pannello_Solare.numPannelli = 1
                Pannello_Solare.AreaINPUT_o_MinimaNecessaria = 1
                Pannello_Solare.AreaSingoloPannello_DaARCHIVIO = 0
                Pannello_Solare.intRiflettivitàSuolo = 0.2
                Pannello_Solare.boolCalcolaAreaMinimaNecessaria = False
                Pannello_Solare.boolCalcoloAutomaticoEfficienza = True
                Pannello_Solare.cmbGradoVentilazione = PPV.ventilazione
                Pannello_Solare.dblEffPannello = PPV.efficienza
                Pannello_Solare.PotenzaEl_Ausiliari = 0
                Pannello_Solare.dblVarEffTemp = 0
                Pannello_Solare.dblEffInverter = 100
                Pannello_Solare.dblNOCT = 0
                Pannello_Solare.AltrePerdite = 0

                ' Peak power is efficiency times drawn area.
                PPV.Potenza = PPV.efficienza * AreeFotovoltaico(PPV.GUID)

                Pannello_Solare.CaricoEl_Convenevlarix = False

                Pannello_Solare.Pannelli = New List(Of clSolare.SingoloPannello)

                singolo_pannelloFv = New clSolare.SingoloPannello
                singolo_pannelloFv.Numero = 1
                singolo_pannelloFv.Area = AreeFotovoltaico(PPV.GUID)
                singolo_pannelloFv.Azimut = PPV.azimut
                singolo_pannelloFv.Inclinazione = PPV.inclinazione

                Pannello_Solare.Pannelli.Add(singolo_pannelloFv)

                ' The calculator's load array is 1-based, so month k reads buffer index k − 1.
                For k As Integer = 1 To cmbIGLIVELLI

                    Pannello_Solare.CaricoElettricoMensile(k) = enpompe(k - 1) * AreeFotovoltaico(PPV.GUID) / AreaWW
                    Pannello_Solare.CaricoElettricoMensile(k) += enaux(k - 1) * AreeFotovoltaico(PPV.GUID) / AreaWW
                    Pannello_Solare.CaricoElettricoMensile(k) += enfreddo(k - 1) * AreeFotovoltaico(PPV.GUID) / AreaWW
                    Pannello_Solare.CaricoElettricoMensile(k) += enlocali(k - 1) * AreeFotovoltaico(PPV.GUID) / AreaWW

                Next

                Pannello_Solare.PercAnnuale = 100
                Pannello_Solare.boolPercentualeAnnuale = True

                Pannello_Solare.Calcola()

                ' After Calcola, the calculator's area becomes the required surface, and the
                ' annual production adds to the set.
                PPV.Superficie = Pannello_Solare.AreaINPUT_o_MinimaNecessaria
                PPV.SuperficieDisponibile = AreeFotovoltaico(PPV.GUID)

                S.produzioneFoto += Pannello_Solare.EnergiaCaptataConvertitaAnnuale

                For k As Integer = 0 To cmbIGEDIFICIO

                    PPV.Energia(k) = Pannello_Solare.EnergiaCaptataConvertita(k + 1)
                    PPV.EnergiaRichiesta(k) = Pannello_Solare.CaricoElettricoMensile(k + 1)

                    ' Differenza is production minus load, and the surplus is floored at zero.
                    Differenza = Pannello_Solare.EnergiaCaptataConvertita(k + 1) - Pannello_Solare.CaricoElettricoMensile(k + 1)

                    PPV.EnergiaAccumulabile(k) = Differenza

                    If PPV.EnergiaAccumulabile(k) < 0 Then PPV.EnergiaAccumulabile(k) = 0

                    Select Case PPV.Connessione

                        Case 0

                            'Trasferimento in rete

                        Case 1

                            'Scambio sul posto

                        Case 2

                            ' With connection 2, storage takes the smaller of the battery capacity
                            ' (count × unit) and the surplus; the rest remains as surplus.
                            ' Example: 3 × 5 = 15 against 40 leaves 25.
                            If PPV.EnergiaAccumulabile(k) > 0 Then

                                PPV.EnergiaAccumulata(k) = PPV.numbatterie * PPV.Accumulo

                                If PPV.EnergiaAccumulata(k) > PPV.EnergiaAccumulabile(k) Then

                                    PPV.EnergiaAccumulata(k) = PPV.EnergiaAccumulabile(k)

                                End If

                            End If

                            PPV.EnergiaAccumulabile(k) -= PPV.EnergiaAccumulata(k)

                            If PPV.EnergiaAccumulabile(k) < 0 Then PPV.EnergiaAccumulabile(k) = 0

                    End Select

                    ' The energy deducted from grid electricity is the smaller of production and
                    ' load: 120 against 80 gives 80, and 50 against 80 gives 50.
                    If Differenza >= 0 Then

                        S.produzioneFoto_DetraiDaEnEl += Pannello_Solare.CaricoElettricoMensile(k + 1)

                    Else

                        S.produzioneFoto_DetraiDaEnEl += Pannello_Solare.EnergiaCaptataConvertita(k + 1)

                    End If

                Next

            Next

        Next

        ' ----------------------------------------------------------------------
        ' --------------------   AGGIORNAMENTO RACCOMANDAZIONI  ----------------
        ' ----------------------------------------------------------------------

        clSostenibilita_Raccomandazioni.AggiornaRaccomandazioni(ilProgetto)

        ' The results panel is rebuilt on every run. Its scroll position is saved before the old
        ' control is disposed and restored after New_Load.
        mousePos = New System.Drawing.Point(0, 0)

        If Not ctrRisultati Is Nothing Then

            mousePos = ctrRisultati.GetPosizioneScrollBar

            ctrRisultati.Dispose()
            ctrRisultati = Nothing

        End If

        If ctrRisultati Is Nothing Then
            ' The new panel is created hidden, added to the right-hand panel, 500 wide, aligned to
            ' Panel2's right edge and given its full height.
            ctrRisultati = New ctrRisultati
            ctrRisultati.CreateControl()

            ctrRisultati.Visible = False
            PanelRightControlli.Controls.Add(ctrRisultati)

            ctrRisultati.Width = 500
            ctrRisultati.Height = SplitContainerMain.Panel2.Height
            ctrRisultati.Left = SplitContainerMain.Panel2.Width - ctrRisultati.Width
            ctrRisultati.Top = 0

        End If

        ctrRisultati.New_Load()
        ctrRisultati.SetPosizioneScrollBar(mousePos)

        ctrRisultati.BringToFront()
        ctrRisultati.Visible = True

        SplitContainerMain.Panel2Collapsed = False

        ' DoEvents lets pending window messages run before the project is flagged as computed.
        System.Windows.Forms.Application.DoEvents()
        ilProgetto.Calcolato = True

    End Sub

End Class
