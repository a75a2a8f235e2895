' Runs the winter design heat-load calculation for a building, either for the whole building or
' for one property unit or one heated zone picked by GUID. Calcola first calls CaricaDati to load
' heated zones, unheated zones and sunspaces, and neighbouring buildings. It then makes ordered
' passes over rooms and their dispersing elements: transmission coefficients, ventilation flows,
' unheated-zone totals and their factor bu, and finally per-element reduction factors and losses
' summed into rooms and into outPRO_H. The passes share state through the outPRO_H objects on
' elements, rooms and zones, so their order matters. Progress is shown on a caller's bar and label
' or on a status form created here, and results are saved as XML at the end.
Imports TERMOLOG.Archivi

Public Class clCalcoloProgetto

    ''' <summary>
    ''' Created and filled only at the end of Calcola, after every pass has run; it holds the
    ''' results written to XML.
    ''' </summary>
    Public RisultatiImportanti As clSalvataggio_Progetto_H

    Public progettoCorrente As [Archivi].clProgetto


    ''' <summary>
    ''' Temporary folder passed to every collection loaded here and to the XML saver.
    ''' </summary>
    Public folderTemp As String

    Public Edificio As Edificio.Edificio

    Public ZoneRiscaldate As Edificio.clCollezione_ZoneRiscaldate

    Public ZoneNON_SerreSolari As Edificio.clCollezione_ZoneConfinanti
    Public EdificiConfinanti As Edificio.clCollezione_ZoneConfinanti

    ''' <summary>
    ''' When True, each stage advances the progress bar and pumps the message loop. Calcola makes
    ''' six such steps, three in CaricaDati and three of its own, matching the Maximum of 6.
    ''' </summary>
    Public mostraStato As Boolean = True
    Dim frm As TERMOLOG.Strumenti.frmStatus
    ''' <summary>
    ''' Declared without a type, so its Value, Maximum and Refresh members are resolved at run time.
    ''' </summary>
    Dim _progressBar = Nothing
    Dim lblStato As System.Windows.Forms.Label = Nothing
    ''' <summary>
    ''' Prefers the caller's progress bar and falls back to the status form's bar only when none was
    ''' passed and Calcola has created the form.
    ''' </summary>
    Private ReadOnly Property Progress()
        Get
            If _progressBar Is Nothing AndAlso frm IsNot Nothing Then
                Return frm.ProgressBar1
            Else
                Return _progressBar
            End If
        End Get
    End Property

    Private ReadOnly Property Stato() As System.Windows.Forms.Label
        Get
            If lblStato Is Nothing AndAlso frm IsNot Nothing Then
                Return frm.lblStato
            Else
                Return lblStato
            End If
        End Get
    End Property

    Public GUID As String = ""
    ''' <summary>
    ''' Chooses how many heated zones CaricaDati loads: all of them, those of one property unit, or
    ''' a single zone. The last two are picked by GUID.
    ''' </summary>
    Public QuantoCalcolo As ClGlobal.E_QUANTO_CALCOLO
    ''' <summary>
    ''' Building-level totals; only Fi_hl is accumulated, as the sum of every room's Fi_hl.
    ''' </summary>
    Public outPRO_H As New clOUTPUT_PRO_H

    ''' <summary>
    ''' Only stores its arguments; no data is loaded until Calcola runs.
    ''' </summary>
    Sub New(ByVal _GUID As String, ByVal _Edificio As Edificio.Edificio, ByVal _progettoCorrente As [Archivi].clProgetto, ByVal _folder As String, ByVal _QuantoCalcolo As ClGlobal.E_QUANTO_CALCOLO, Optional ByVal progressbar As Object = Nothing, Optional ByVal label As System.Windows.Forms.Label = Nothing)
        On Error Resume Next
        GUID = _GUID
        Edificio = _Edificio

        progettoCorrente = _progettoCorrente
        folderTemp = _folder
        QuantoCalcolo = _QuantoCalcolo

        _progressBar = progressbar
        lblStato = label

    End Sub


    ''' <summary>
    ''' Must run before any pass of Calcola, because it creates the collections the passes iterate
    ''' and the per-room entries that FindByID_ZNR later looks up.
    ''' </summary>
    Private Sub CaricaDati()
        On Error Resume Next

        'CARICAMENTO P_ZONA RISCALDATA e Locale

        ZoneRiscaldate = New Edificio.clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, False)
        ' The GUID is ignored for Tutto and is the filter value in the other two cases; no other
        ' value of QuantoCalcolo calls RetrieveFromDB.
        Select Case QuantoCalcolo
            Case TERMOLOG.Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto
                ZoneRiscaldate.RetrieveFromDB(Nothing, [Archivi].Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, "", True, True, True)
            Case TERMOLOG.Archivi.ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare
                ZoneRiscaldate.RetrieveFromDB(Nothing, [Archivi].Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.UI, Edificio, GUID, True, True, True)
            Case TERMOLOG.Archivi.ClGlobal.E_QUANTO_CALCOLO.Una_Zona_Riscaldata
                ZoneRiscaldate.RetrieveFromDB(Nothing, [Archivi].Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.ZR, Edificio, GUID, True, True, True)
        End Select

        If mostraStato = True Then : Progress.Value += 1 : Progress.Refresh() : System.Windows.Forms.Application.DoEvents()
        End If

        ZoneNON_SerreSolari = New Edificio.clCollezione_ZoneConfinanti(progettoCorrente, folderTemp)
        ZoneNON_SerreSolari.RetrieveFromDB_ZNR_SerreSolari(Nothing, True, False)

        If mostraStato = True Then : Progress.Value += 1 : Progress.Refresh() : System.Windows.Forms.Application.DoEvents()
        End If

        Edificio.creaListe()

        ' Gives every room one output entry per unheated zone or sunspace, so later passes can add
        ' Htiu and Hviu to it by zone Id.
        For Each z In Me.ZoneRiscaldate
            For Each l In z.collLocali
                l.coll_OUTPUT_PerOgniZNR_SerraSolare = New Edificio.clZR_Collezione_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare
                For Each serra In ZoneNON_SerreSolari
                    Dim o2 As New Edificio.clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare(serra.Id, serra.Descrizione)
                    l.coll_OUTPUT_PerOgniZNR_SerraSolare.Add(o2)
                    o2 = Nothing
                Next

                For Each d2 In l.collDispersioni
                    ' Only NC-type elements are refreshed: name, U and database id are copied from
                    ' the building's structure dictionary by GUID. Elements whose GUID is missing
                    ' from the dictionary keep their own values.
                    If d2.tipoStrutt <> clProprietaProgetto.E_TIPO_STRUTTURA.NC Then Continue For
                    If Edificio.dizionarioStrutture.ContainsKey(d2.GUIDDispersione) Then
                        d2.nome = Edificio.dizionarioStrutture.Item(d2.GUIDDispersione).Nome
                        d2.Elemento_Disperdente = Edificio.dizionarioStrutture.Item(d2.GUIDDispersione).Nome
                        d2.U = Edificio.dizionarioStrutture.Item(d2.GUIDDispersione).U
                        d2.IDStruttura = Edificio.dizionarioStrutture.Item(d2.GUIDDispersione).idDb
                    End If
                Next

            Next
        Next

        ' Neighbouring buildings are loaded last; Calcola finds them later by the element's Verso
        ' text.
        EdificiConfinanti = New Edificio.clCollezione_ZoneConfinanti(progettoCorrente, folderTemp)
        EdificiConfinanti.RetrieveFromDB_SoloEdificiConfinanti(Nothing, False)

        If mostraStato = True Then : Progress.Value += 1 : Progress.Refresh() : System.Windows.Forms.Application.DoEvents()
        End If

    End Sub

    Public Sub Calcola()
        ' With On Error Resume Next, a failing statement is skipped and execution goes on, so
        ' later passes and the XML save still run with whatever values were reached.
        On Error Resume Next
        If mostraStato = True Then
            ' A status form is created only when neither a bar nor a label was supplied; the Else
            ' branch writes to both.
            If _progressBar Is Nothing AndAlso lblStato Is Nothing Then
                frm = New TERMOLOG.Strumenti.frmStatus
                frm.Text = "Calcolo di progetto"
                frm.butAnnulla.Visible = False

                frm.ProgressBar1.Maximum = 6
                frm.Show()
                frm.TopMost = True
                System.Windows.Forms.Application.DoEvents()

            Else
                _progressBar.Maximum = 6
                _progressBar.Value = 0
                lblStato.Text = "Calcolo di progetto"
            End If
        End If

        Call CaricaDati()


        '---------------------------------------------------TEMPERATURE PROGETTO MANUALI, ANALITICHE E VMC ----------------------------------------------------- 
        For Each z In Me.ZoneRiscaldate
            For Each l In z.collLocali
                For Each d2 In l.collDispersioni
                    ' Verso holds either a fixed direction keyword or the description of an
                    ' unheated zone or neighbouring building, compared case-insensitively. The
                    ' keywords are tested first.
                    If d2.Verso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower Then
                        If d2.EunaPrecalcolataUmensile Then
                            ' Exterior elements: Hd is Hix of the U value times e. Elements with a
                            ' precalculated monthly U use Uminore_Mensile, and windows use Uw from
                            ' the project's structure table. Each Hd is also added to the room
                            ' total.
                            d2.outPRO_H.Hd = d2.Hix(d2.Uminore_Mensile(progettoCorrente)) * d2.e
                        Else
                            If d2.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                                Dim strutturaCollegata As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(d2.tipoStrutt, d2.IDStruttura, False)
                                d2.outPRO_H.Hd = d2.Hix(strutturaCollegata.Uw) * d2.e
                            Else
                                d2.outPRO_H.Hd = d2.Hix(d2.U) * d2.e
                            End If
                        End If
                        l.outPRO_H.Hd += d2.outPRO_H.Hd

                    ElseIf d2.Verso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.TERRENO).ToLower Then
                        ' Ground elements: Hg = Hix(U) x 1.45 x fg2 x the correction from
                        ' cambiaU_per_Btrg. For example, Hix 10 with fg2 0.5 and a correction of 1
                        ' gives 7.25.
                        d2.outPRO_H.Hg = d2.Hix(d2.U) * 1.45 * l.fg2_CalcoloProgettoInvernale(progettoCorrente) * d2.cambiaU_per_Btrg(progettoCorrente)
                        l.outPRO_H.Hg += d2.outPRO_H.Hg

                    ElseIf d2.Verso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToLower Then

                    ElseIf d2.Verso_ZNR OrElse d2.Verso_SerraSolare Then

                        ' Elements facing a named unheated zone or sunspace: Htiu has no e factor.
                        ' It is not added to the room's own totals but to the room's entry for the
                        ' zone whose description equals Verso.
                        If d2.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                            Dim strutturaCollegata As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(d2.tipoStrutt, d2.IDStruttura, False)
                            d2.outPRO_H.Htiu = d2.Hix(strutturaCollegata.Uw)
                        Else
                            d2.outPRO_H.Htiu = d2.Hix(d2.U)
                        End If

                        For Each z2 In ZoneNON_SerreSolari
                            If d2.Verso.ToLower = z2.Descrizione.ToLower Then
                                l.coll_OUTPUT_PerOgniZNR_SerraSolare.FindByID_ZNR(z2.Id).Htiu += d2.outPRO_H.Htiu
                            End If
                        Next

                    ElseIf d2.Verso_Edificio_Confinante_Riscaldato(progettoCorrente) Then

                        ' Elements facing a neighbouring heated building: Ha is Hix(U) times that
                        ' building's factor at the room design temperature.
                        d2.outPRO_H.Ha = d2.Hix(d2.U) * EdificiConfinanti.Find(d2.Verso).GetBPiccoProgetto(progettoCorrente, l.TProgetto_H)
                        l.outPRO_H.Ha += d2.outPRO_H.Ha

                    End If
                Next
            Next
        Next

        If mostraStato = True Then : Progress.Value += 1 : Progress.Refresh() : System.Windows.Forms.Application.DoEvents()
        End If

        'hue=hue_automatico+hute
        For Each zn In ZoneNON_SerreSolari
            For Each d2 In zn.collDispersioni
                ' Htue of each unheated zone is the sum of Hix(U) over its own dispersing
                ' elements, with no e or correction factor.
                d2.outPRO_H.Htue = d2.Hix(d2.U)
                zn.outPRO_H_ZNR_Serra.Htue += d2.outPRO_H.Htue
            Next
        Next

        For Each z In Me.ZoneRiscaldate
            ' Set when at least one room of the zone has VentNaturale False; only those rooms'
            ' Vprimo_ex and Vprimo_su are summed.
            Dim contieneVentilazioneNaturale As Boolean = False
            Dim ventMecc As Double = 0
            Dim ventNatur As Double = 0

            For Each l In z.collLocali
                If Not l.VentNaturale Then
                    contieneVentilazioneNaturale = True
                    ventMecc += l.Vprimo_ex
                    ventNatur += l.Vprimo_su
                End If
            Next

            If contieneVentilazioneNaturale Then
                ' Net mechanical flow of the zone, never negative: extract 120 and supply 100 give
                ' 20, while extract 80 and supply 100 give 0.
                z.outPRO_H.Vprimo_mec_inf = ventMecc - ventNatur
                If (z.outPRO_H.Vprimo_mec_inf < 0) Then z.outPRO_H.Vprimo_mec_inf = 0
            End If

            For Each l In z.collLocali
                ' deltaTeta is the room design temperature minus the municipality reference
                ' temperature, e.g. 20 - (-5) = 25.
                l.outPRO_H.deltaTeta = l.TProgetto_H - progettoCorrente.istanzaComune.TRif

                If contieneVentilazioneNaturale Then

                    If l.VentNaturale Then
                        ' Rooms with VentNaturale get no supply flow and a supply temperature of 0
                        ' before fv is derived.
                        l.Vprimo_su = 0
                        l.tetasu = 0
                    End If

                    ' The zone's net flow is shared by net volume: 20 for a 50 m3 room in a 200 m3
                    ' zone gives 5.
                    l.outPRO_H.Vprimo_mec_inf = z.outPRO_H.Vprimo_mec_inf * l.VolumeNetto / z.VolumeNetto
                    ' fv = (design temperature - supply temperature) / deltaTeta, floored at 0.
                    ' With 20, 15 and 25 it is 0.2.
                    l.outPRO_H.fv = (l.TProgetto_H - l.tetasu) / l.outPRO_H.deltaTeta
                    If l.outPRO_H.fv < 0 Then l.outPRO_H.fv = 0
                    If l.outPRO_H.Vprimo < l.Vprimo_min Then l.outPRO_H.Vprimo = l.Vprimo_min

                    If l.VentNaturale Then
                        l.outPRO_H.Vprimo = Math.Max(l.Vprimo_min, l.Vprimo_inf)
                    Else
                        ' Rooms with VentNaturale False add infiltration, supply scaled by fv, and
                        ' their share of the net mechanical flow. Other rooms, and all rooms of
                        ' zones without the flag, take the larger of the minimum and infiltration
                        ' flows.
                        l.outPRO_H.Vprimo = l.Vprimo_inf + l.Vprimo_su * l.outPRO_H.fv + l.outPRO_H.Vprimo_mec_inf
                    End If
                Else
                    l.outPRO_H.Vprimo = Math.Max(l.Vprimo_min, l.Vprimo_inf)
                End If

                ' Hv is 0.34 times the flow: a flow of 30 gives 10.2, and with deltaTeta 25, Fi_v
                ' is 255. Fi_rh is the useful floor area times the zone's fRH.
                l.outPRO_H.Hv = 0.34 * l.outPRO_H.Vprimo
                l.outPRO_H.Fi_v = l.outPRO_H.Hv * l.outPRO_H.deltaTeta
                l.outPRO_H.Fi_rh = l.SUtile * z.fRH

                For Each zn In ZoneNON_SerreSolari
                    For i As Int16 = 0 To 5
                        ' Each room has six neighbour slots. Every slot that points at this
                        ' unheated zone adds air changes x zone volume x 0.34 to the room's Hviu
                        ' for that zone, e.g. 0.5 x 60 x 0.34 = 10.2.
                        If l.Id_AmbienteConfinante(i) = zn.Id Then
                            l.coll_OUTPUT_PerOgniZNR_SerraSolare.FindByID_ZNR(zn.Id).Hviu_2012_Progetto += l.Ricambio_AmbienteConfinante(i) * zn.VolumeNetto * 0.34
                        End If
                    Next
                Next
            Next

        Next

        If mostraStato = True Then : Progress.Value += 1 : Progress.Refresh() : System.Windows.Forms.Application.DoEvents()
        End If


        'hvue=hue-hue_automatico(usiamo hvue per sommarci hviu)calcolo di hue solo SerraSolare   
        For Each zn In ZoneNON_SerreSolari
            ' Zone totals start from zero, then every room's Htiu and Hviu for this zone are
            ' added, and each room's Hiu is set to their sum. This needs both earlier passes,
            ' which fill Htiu and Hviu.
            zn.outPRO_H_ZNR_Serra.Hiu = 0 : zn.outPRO_H_ZNR_Serra.Htiu = 0 : zn.outPRO_H_ZNR_Serra.Hviu = 0
            For Each z In Me.ZoneRiscaldate
                For Each l In z.collLocali
                    l.coll_OUTPUT_PerOgniZNR_SerraSolare.FindByID_ZNR(zn.Id).Hiu_2012_Progetto = l.coll_OUTPUT_PerOgniZNR_SerraSolare.FindByID_ZNR(zn.Id).Htiu + l.coll_OUTPUT_PerOgniZNR_SerraSolare.FindByID_ZNR(zn.Id).Hviu_2012_Progetto

                    zn.outPRO_H_ZNR_Serra.Htiu += l.coll_OUTPUT_PerOgniZNR_SerraSolare.FindByID_ZNR(zn.Id).Htiu
                    zn.outPRO_H_ZNR_Serra.Hviu += l.coll_OUTPUT_PerOgniZNR_SerraSolare.FindByID_ZNR(zn.Id).Hviu_2012_Progetto  'hvue
                    zn.outPRO_H_ZNR_Serra.Hiu += l.coll_OUTPUT_PerOgniZNR_SerraSolare.FindByID_ZNR(zn.Id).Hiu_2012_Progetto
                Next
            Next
        Next

        'bu=hue/(hiu+hue)   hue=Hvue+HTue
        For Each zn In ZoneNON_SerreSolari
            ' Hue = 0.34 x air changes x volume + Htue, and bu = Hue / (Hiu + Hue); Hue 30 with
            ' Hiu 10 gives 0.75. This depends on the Hiu totals just built.
            zn.outPRO_H_ZNR_Serra.Hvue = zn.RicambiAria * zn.VolumeNetto * 0.34
            zn.outPRO_H_ZNR_Serra.Hue = zn.outPRO_H_ZNR_Serra.Hvue + zn.outPRO_H_ZNR_Serra.Htue
            zn.outPRO_H_ZNR_Serra.bu = zn.outPRO_H_ZNR_Serra.Hue / (zn.outPRO_H_ZNR_Serra.Hiu + zn.outPRO_H_ZNR_Serra.Hue)
        Next

        '**************************************************************************
        '' CALCOLO DI PROGETTO LOCALE

        For Each z In Me.ZoneRiscaldate
            For Each l In z.collLocali
                For Each d As Edificio.clDispersione_11300 In l.collDispersioni

                    ' Structure-table record is looked up once per element and used only for a
                    ' window's Uw below.
                    Dim tabellaStruttura As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(d.tipoStrutt, d.IDStruttura, False)

                    ' btrx is chosen by Verso. It is 1 for exterior elements. For ground elements
                    ' it is 1.45 x fg2 in analytic mode, else the element's Btrg. It is 0 for the
                    ' generic unheated keyword.
                    If d.Verso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower Then
                        d.outPRO_H.btrx = 1

                    ElseIf d.Verso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.TERRENO).ToLower Then
                        If progettoCorrente.boolAnalitico_StruttureVersoTerreno Then
                            d.outPRO_H.btrx = 1.45 * l.fg2_CalcoloProgettoInvernale(progettoCorrente)
                        Else
                            d.outPRO_H.btrx = d.Btrg
                        End If

                    ElseIf d.Verso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToLower Then
                        d.outPRO_H.btrx = 0

                    ElseIf d.Verso_ZNR OrElse d.Verso_SerraSolare Then
                        For Each z2 In ZoneNON_SerreSolari
                            If d.Verso.ToLower = z2.Descrizione.ToLower Then
                                ' For a named unheated zone, bu from above is used only when zones
                                ' are analytic and the zone's inner temperature is not known.
                                ' Otherwise the zone supplies its own factor for the room
                                ' temperature.
                                If progettoCorrente.boolAnalitico_ZoneConfinanti AndAlso Not z2.boolT_intNota Then
                                    d.outPRO_H.btrx = z2.outPRO_H_ZNR_Serra.bu
                                Else
                                    d.outPRO_H.btrx = z2.GetBtrxProgetto(progettoCorrente, l.TProgetto_H)
                                End If
                            End If
                        Next


                    ElseIf d.Verso_Edificio_Confinante_Riscaldato(progettoCorrente) Then
                        ' A neighbouring heated building uses the same factor as Ha in the first
                        ' pass. An element matching no branch keeps the btrx it already has.
                        d.outPRO_H.btrx = EdificiConfinanti.Find(d.Verso).GetBPiccoProgetto(progettoCorrente, l.TProgetto_H)
                    End If

                    If d.EunaPrecalcolataUmensile Then
                        d.outPRO_H.H = d.Hix(d.Uminore_Mensile(progettoCorrente)) * d.e * d.outPRO_H.btrx
                        d.outPRO_H.Hw = d.outPRO_H.H
                    Else
                        ' H = Hix(U) x e x btrx. Hw equals H except for windows, where Uw replaces
                        ' U. Precalculated monthly elements use Uminore_Mensile for both.
                        d.outPRO_H.H = d.Hix(d.U) * d.e * d.outPRO_H.btrx

                        d.outPRO_H.Hw = d.outPRO_H.H
                        If d.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                            d.outPRO_H.Hw = d.Hix(tabellaStruttura.Uw) * d.e * d.outPRO_H.btrx
                        End If
                    End If

                    l.outPRO_H.H += d.outPRO_H.H
                    l.outPRO_H.Hw += d.outPRO_H.Hw

                    If d.Verso_ZNR OrElse d.Verso_SerraSolare Then
                        ' Only elements facing unheated zones or sunspaces also add to Hu.
                        d.outPRO_H.Hu = d.outPRO_H.H
                        l.outPRO_H.Hu += d.outPRO_H.Hu
                    End If


                    ' Loss is the coefficient times the design temperature difference: H 4 with 20
                    ' and -5 gives 100. DeltaTetaEquivalente is that difference scaled by btrx.
                    d.outPRO_H.Fi = d.outPRO_H.H * (l.TProgetto_H - progettoCorrente.istanzaComune.TRif)
                    d.outPRO_H.Fiw = d.outPRO_H.Hw * (l.TProgetto_H - progettoCorrente.istanzaComune.TRif)

                    l.outPRO_H.Fi += d.outPRO_H.Fi
                    l.outPRO_H.Fiw += d.outPRO_H.Fiw

                    d.outPRO_H.DeltaTetaEquivalente = d.outPRO_H.btrx * (l.TProgetto_H - progettoCorrente.istanzaComune.TRif)


                Next


                ' The room design load uses the window-based Fiw, not Fi, plus ventilation and
                ' Fi_rh. Every room's value also goes into the building total.
                l.outPRO_H.Fi_hl = l.outPRO_H.Fiw + l.outPRO_H.Fi_v + l.outPRO_H.Fi_rh
                outPRO_H.Fi_hl += l.outPRO_H.Fi_hl

            Next
        Next

        If mostraStato = True Then : Progress.Value += 1 : Progress.Refresh() : System.Windows.Forms.Application.DoEvents()
        End If


        '**********************************************

        '' SALVA RISULTATI IN XML

        RisultatiImportanti = New clSalvataggio_Progetto_H(QuantoCalcolo, Edificio, progettoCorrente, folderTemp, GUID)
        ' The saver reads results from this object, so it runs only after all passes, and the
        ' results are then written as XML.
        RisultatiImportanti.MettiDaParteRisultati(Me)
        RisultatiImportanti.SalvaXML()

        ' Only a form created in Calcola is closed; a caller's bar and label are left as they are.
        If mostraStato = True AndAlso frm IsNot Nothing Then : frm.Close() : frm.Dispose() : frm = Nothing : End If

    End Sub

End Class
