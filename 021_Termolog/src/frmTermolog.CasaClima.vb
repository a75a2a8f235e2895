' Builds two energy-certification exports and sets up ribbon buttons with their tooltips.
' CasaClima_Esporta checks permissions and project state, then asks whether to export the whole
' building or one unit. It gathers zone totals, dispersions, generator powers, one solar thermal
' and one photovoltaic system, and energy needs into a CASACLIMA.clCASACLIMA object. That object
' is saved as XML beside the project file and shown in Explorer. CasaClimaPro_Esporta runs the
' same first checks, prepares opaque-use data and unique dispersion codes, then opens
' frmCasaClimaPro. The InitButton overloads chain down to clStrumenti.InitButton and attach super
' tooltips through the shared SuperTooltip1.
#Region "Imports"
Imports System.IO
Imports System.Web
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Computi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Impianto
Imports TERMOLOG.Archivi.Risultati
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi
Imports TERMOLOG.Solare
#End Region

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Componenti"

#End Region

#Region "Variabili"



#End Region

#Region "Proprieta'"

#End Region

#Region "Proprieta' e Metodi--> casaClima"
    Private Sub CasaClima_Esporta()
        ' With Resume Next, a statement that raises an error is skipped and the export goes on, so
        ' fields whose assignment failed keep their previous values in the XML instead of stopping
        ' the save.
        On Error Resume Next
        ' Certification-only projects may export only when the certifier licence check passes.
        If progettoCorrente.SoloCERTIFICAZIONE Then
            If Not Abilitazione.AbilitatoCertificatore(True) Then
                MsgBox(My.Resources.Per_esportare_il_file_XML_è_ne, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If
        End If
        ' A true result ends the export here; no message is shown by this method.
        If FunzioneBloccataPerDiagnosiDinamica(True) Then
            Exit Sub
        End If
        ' Lombardy projects are refused outright, and the message tells the user which standard to
        ' select and recalculate with.
        If progettoCorrente.IsLombardia Then
            MsgBox("Per esportare il file xml di CasaClima Open è necessario selezionare all’interno del menù Relazione la Normativa Naevlarix L90 e ricalcolare.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        ' And binds tighter than Or, so this reads Academy Or (IsProva And NGP <= nrUIRisultati):
        ' an Academy licence always blocks, a trial only blocks under the count condition.
        If AbilitazioneCACHE.Cache.Academy Or Programma.IsProva And Programma.NGP <= nrUIRisultati Then
            MsgBox(String.Format(My.Resources.Questa_funzione_non_è_disponib1, Programma.NomeProgramma2), MsgBoxStyle.Information, My.Resources.Attenzione)
            Programma.Prova_VisualizzaEsempiStampa()
            Exit Sub
        End If
        ' The output file name is derived from PathRelXCorrente, so an unsaved project triggers
        ' the save button and the user must start the export again.
        If Programma.PathRelXCorrente = "" Then
            MsgBox(My.Resources.Prima_devi_salvare_il_lavoro_c, MsgBoxStyle.Information, My.Resources.Attenzione)
            btnSuperTAB_Salva.RaiseClick()
            Exit Sub
        End If
        Dim guidUI As String
        Dim volTot, supTot, supTotRis, supTotNetto As Double
        Dim VolNetto As Double
        Dim nPers As Integer
        Dim NumeroUINonRaffr As Integer
        Dim tintR, tintH As Double
        ' Tuple fields are name, U, time shift, attenuation factor and Y11 modulus, in that order,
        ' matching the stratigrafia fields filled later.
        Dim LStrutt = New List(Of Tuple(Of String, Double, Double, Double, Double))
        Dim ListaNomi = New List(Of String)
        ' Tuple fields are name, U, normal solar g value and direction text.
        Dim LFinestre = New List(Of Tuple(Of String, Double, Double, String))
        Dim GeneratoriH As New List(Of String)
        Dim GeneratoriW As New List(Of String)
        Dim frmEsporta As New frmCasaClima
        ' Cancelling the dialog skips everything below, so nothing is written.
        If frmEsporta.ShowDialog = Windows.Forms.DialogResult.OK Then
            guidUI = frmEsporta.GUID_UI
            ' Picking the building itself is normalised to an empty guidUI, and every later branch
            ' treats empty as whole-building mode.
            If guidUI = pEdificio.GUID Then
                guidUI = ""
            End If
            Dim ParamEx As clGlobal.E_COSA_CALCOLO
            clGlobal.OutputXML_IMPIANTO_ParametriDefault(ParamEx)
            ' datiEdificio holds the calculated results for the building or the chosen unit and
            ' feeds CO2, needs, heat plants and the thermal factor below.
            Dim datiEdificio As New Archivi.Risultati.Stampa.clCertificazionePerStampa("", FolderTemp, IIf(guidUI = "", pEdificio.GUID, guidUI), False, False, False, False, "", ParamEx)
            Dim connessione As System.Data.SqlServerCe.SqlCeConnection = Nothing
            ' One connection to the current report database in the temp folder is shared by every
            ' retrieve call in the loop and closed once the loop ends.
            clHelperDBSqlCE.ApriConnessione(connessione, Programma.Nome_dbRelazioneCorrente(FolderTemp), True)
            Dim ColInv As New Archivi.Edificio.clCollezioneDispersioni_11300(prog, clGlobal.folderTemp)
            Dim DispMlin As New Archivi.Elementi.Finestra()
            Dim DispCDT As New Archivi.Elementi.Opaca()
            For Each unita As Archivi.Edificio.UnitàImmobiliare In pEdificio.UnitàImmobiliari
                ' In single-unit mode every other unit is skipped, so only one unit contributes to
                ' the totals.
                If guidUI <> "" AndAlso unita.GUID <> guidUI Then GoTo avanti
                supTot = supTot + unita.Superficie_2013
                volTot = volTot + unita.VolumeLordo_H_2013
                If guidUI = "" Then
                    ' In whole-building mode nPers is overwritten with the building total on every
                    ' pass rather than summed, giving the same value however many units there are.
                    nPers = pEdificio.NumeroPersone
                Else
                    nPers = nPers + unita.NumeroPersone
                End If

                ' Zones are indexed from 1, and only zones whose GUIDUI_ZR matches the current
                ' unit are counted.
                For x = 1 To prog.IstanzaProprieta.gb_numZone
                    If prog.IstanzaProprieta.gb_Zone(x).GUIDUI_ZR <> unita.GUID Then GoTo Avanti_Zona
                    With prog.IstanzaProprieta.gb_Zone(x)
                        VolNetto += .VNetto
                        supTotRis += .SUtile
                        ' Unset temperatures (0 or less) fall back to 26 for cooling and 20 for
                        ' heating; two zones with Tint_Raff 0 and 24 add 26 + 24 = 50.
                        tintH += IIf(.Tint_Raff > 0, .Tint_Raff, 26)
                        tintR += IIf(.Tint_Risc > 0, .Tint_Risc, 20)
                        ' Counts every matching zone, cooled or not; it is the divisor that turns
                        ' the temperature sums into averages.
                        NumeroUINonRaffr += 1
                        ' ColInv is reloaded with the heated-zone dispersions of this zone id,
                        ' replacing the previous zone's contents.
                        ColInv.RetrieveFromDB_TutteLeDispersioniDiZonaRiscaldata(.id, connessione)
                        For Each d In ColInv
                            Select Case d.tipoStrutt
                                Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                                    ' DispMlin is reused and refilled for each window dispersion
                                    ' before its values are copied into the tuple.
                                    DispMlin.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(FolderTemp), d.IDStruttura, connessione)
                                    ' Windows are not deduplicated, so the same window type
                                    ' appears once per dispersion that uses it.
                                    LFinestre.Add(New Tuple(Of String, Double, Double, String)(d.nome, DispMlin.U, DispMlin.primoCoeffTrasmSolare.g_gl_n, d.DirezioneEsteso)) 'crea lista delle finestre per casaclima
                                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA,
                                    clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                                    ' Opaque elements are deduplicated by dispersion name across
                                    ' all zones and units, keeping only the first one met.
                                    If ListaNomi.Contains(d.nome) Then Continue For 'crea lista delle stratigrafie per casaclima
                                    ' Only dispersions whose Verso matches the Nessuno text,
                                    ' ignoring case, are examined; among them only floor and
                                    ' ground-contact types are kept.
                                    If d.Verso.ToUpper = clGlobal.VERSO_DaEnumAStringa(clGlobal.E_VERSO.Nessuno).ToUpper Then
                                        DispCDT.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(FolderTemp), d.IDStruttura, False, connessione)
                                        If DispCDT.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO OrElse
                                        DispCDT.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.CONTROTERRA Then
                                            ' The tuple stores the element's own Nome, while
                                            ' deduplication uses the dispersion name d.nome.
                                            LStrutt.Add(New Tuple(Of String, Double, Double, Double, Double)(DispCDT.Nome, DispCDT.U, DispCDT.SfasamentoTemporale, DispCDT.SfasamentoAttenuazione, DispCDT.Sfasamento_Y11_Modulo))
                                            ' A name is recorded only when added, so a rejected
                                            ' dispersion name is checked again if it appears in
                                            ' another zone.
                                            ListaNomi.Add(d.nome)
                                        End If
                                    End If
                            End Select
                        Next
                    End With
Avanti_Zona:
                Next
avanti:
            Next

            ColInv.Clear()
            ColInv = Nothing
            DispMlin = Nothing
            DispCDT = Nothing

            ' The connection closes before the XML object is built; nothing after this reads the
            ' database through it.
            clHelperDBSqlCE.ChiudiDB(connessione)
            connessione = Nothing

            Dim oCasa As New CASACLIMA.clCASACLIMA
            ' Averages over the counted zones: with tintH = 50 from two zones, etae = 50 / 2 = 25.
            oCasa.datiOggetto.etae = tintH / NumeroUINonRaffr
            oCasa.datiOggetto.etai = tintR / NumeroUINonRaffr
            oCasa.datiOggetto.pers = nPers
            oCasa.datiOggetto.s = supTot
            oCasa.datiOggetto.su = supTotRis
            oCasa.datiOggetto.v = volTot
            oCasa.datiOggetto.vn = VolNetto
            ' Cooling degree days come from the results object, not from the zone loop.
            oCasa.datiOggetto.graffr = datiEdificio.ggTotaliRaffrescamento
            If LStrutt.Count > 0 Then
                ' An upper bound of Count - 1 creates Count elements; with an empty list the array
                ' is left unset.
                oCasa.stratigrafie.stratigrafia = New CASACLIMA.clCASACLIMAStratigrafia(LStrutt.Count - 1) {}
                For i As Integer = 0 To LStrutt.Count - 1
                    oCasa.stratigrafie.stratigrafia(i) = New CASACLIMA.clCASACLIMAStratigrafia
                    With oCasa.stratigrafie.stratigrafia(i)
                        .denominazione = LStrutt.Item(i).Item1
                        .U = LStrutt.Item(i).Item2
                        .sfasamento = LStrutt.Item(i).Item3
                        .fa = LStrutt.Item(i).Item4
                        .y11 = LStrutt.Item(i).Item5
                    End With
                Next
            End If

            If LFinestre.Count > 0 Then
                ' Same sizing as the stratigrafia array: one element per window tuple, none
                ' created when the list is empty.
                oCasa.finestre.finestra = New CASACLIMA.clCASACLIMAFinestra(LFinestre.Count - 1) {}
                For i As Integer = 0 To LFinestre.Count - 1
                    oCasa.finestre.finestra(i) = New CASACLIMA.clCASACLIMAFinestra
                    With oCasa.finestre.finestra(i)
                        .denominazione = LFinestre.Item(i).Item1
                        .ug = LFinestre.Item(i).Item2
                        .g = LFinestre.Item(i).Item3
                        .orientamento = LFinestre.Item(i).Item4
                    End With
                Next
            End If
            oCasa.co2.ephnren = datiEdificio.Ep_H_nren
            oCasa.co2.epwnren = datiEdificio.Ep_W_nren
            oCasa.co2.epwren = datiEdificio.Ep_W_ren
            oCasa.co2.epglren = datiEdificio.Ep_gl_ren
            ' Dividing by 3.6 scales the value the same way as the 0.2777… factor used for the
            ' needs below: 36 becomes 10.
            oCasa.co2.qw = datiEdificio.Qhw / 3.6

            '------------------IMPIANTI DI RISCALDAMENTO
            oCasa.impianti.marcamodellorisc = "Impianto di riscaldamento"
            ' Powers are summed over every generator of every heating plant; each plant's
            ' GUID_SI_H is kept to match solar thermal systems to this export.
            If Not prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
                For Each CT As cl_CentraleTermica In datiEdificio.CentraliTermiche_H
                    GeneratoriH.Add(CT.GUID_SI_H)
                    For Y = 0 To CT.generatori_CALCOLO.Count - 1

                        ' With Superbonus in whole-building mode, power is read from the XML
                        ' generator found through the calculation ID_DB and then GUID_XML;
                        ' Pn(False, False) gives nominal and Pn(True, False) minimum power.
                        If prog.SuperBonus AndAlso String.IsNullOrEmpty(guidUI) Then
                            'SE C'è SUPER BONUS, Si CONSIDERANO I VALORI NELLE STATO CORRENTE PER LE UI DELLA SCELTA
                            Dim gdb = CT.generatori_DB.FindById(CT.generatori_CALCOLO(Y).ID_DB)
                            Dim gxml = CT.generatori_XML.FindByGUID_XML(gdb.GUID_XML)
                            oCasa.impianti.potenzanominale += gxml.Pn(False, False)
                            oCasa.impianti.potenzamin += gxml.Pn(True, False)
                        Else
                            ' Otherwise nominal and minimum power come straight from the heating
                            ' calculation outputs PnMax and PnMin.
                            oCasa.impianti.potenzanominale += CT.generatori_CALCOLO(Y).outH.PnMax
                            oCasa.impianti.potenzamin += CT.generatori_CALCOLO(Y).outH.PnMin
                        End If
                    Next
                Next
            End If

            '------------------IMPIANTI DI RAFFRESCAMENTO
            oCasa.impianti.marcamodelloraff = "Impianto di raffrescamento"

            '------------------ACS
            Dim PnACS_Max As Double = 0
            oCasa.impianti.marcamodelloacs = "Impianto di produzione ACS"
            If Not prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
                ' Each DHW plant's GUID_SI_W is recorded for solar matching, and PnACS_Max keeps
                ' the largest seasonal Qgn_out of its generators.
                For Each cT As cl_CentraleTermica In datiEdificio.CentraliTermiche_W
                    GeneratoriW.Add(cT.GUID_SI_W)
                    For i = 0 To cT.generatori_CALCOLO.Count - 1
                        If PnACS_Max < cT.generatori_CALCOLO.Item(i).outW.Qgn_out_Stagionale Then
                            PnACS_Max = cT.generatori_CALCOLO.Item(i).outW.Qgn_out_Stagionale
                        End If
                    Next
                Next
            End If

            '------------------SOLARE TERMICO
            Dim solTermico As cl_SolareTermico = Nothing
            ' Whole-building mode takes the first active existing-state solar thermal system; unit
            ' mode takes the first one serving a heating or DHW plant collected above, heating
            ' checked first.
            If guidUI = "" Then
                If pEdificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then
                    solTermico = pEdificio.Get_SolariTermici_Attivi("STATODIFATTO")(0)
                End If
            Else
                For Each sltrm As cl_SolareTermico In pEdificio.Get_SolariTermici_Attivi("STATODIFATTO")
                    If sltrm.boolServoH Then
                        If GeneratoriH.Contains(sltrm.GUID_SI_H) Then
                            solTermico = sltrm
                            Exit For
                        End If
                    End If
                    If sltrm.boolServoW Then
                        If GeneratoriW.Contains(sltrm.GUID_SI_W) Then
                            solTermico = sltrm
                            Exit For
                        End If
                    End If
                Next
            End If

            oCasa.impianti.marcamodelloist = "Pannello solare termico"
            If solTermico IsNot Nothing Then
                Dim x = New Archivi.Solare.clSolare(solTermico.nomeFileSlrX(clGlobal.folderTemp), "", FolderTemp, False, False, True, True)
                x.Carica(True)
                ' Gives collector area per panel: 12 m² total over 6 panels gives 2.
                oCasa.impianti.superficicoll = x.AreaTotaleCaptazione / x.numPannelli
                oCasa.impianti.numerocollettori = x.numPannelli
            End If


            '------------------SOLARE FOTOVOLTAICO
            Dim solFOTO As cl_SolareFotovoltaico = Nothing
            ' Whole-building mode takes the first active system; unit mode first looks for one
            ' that ServeUI reports as serving this unit, then falls back to the first common-parts
            ' system.
            If guidUI = "" Then
                If pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count > 0 Then
                    solFOTO = pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Item(0)
                End If
            Else
                For Each sltrm As cl_SolareFotovoltaico In pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", True)
                    If sltrm.ServeUI(guidUI) Then
                        solFOTO = sltrm
                        Exit For
                    End If
                Next
                If solFOTO Is Nothing Then
                    For Each sltrm As cl_SolareFotovoltaico In pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                        If sltrm.DiPartiComuni Then
                            solFOTO = sltrm
                            Exit For
                        End If
                    Next
                End If
            End If


            oCasa.impianti.marcamodellofotov = "Pannello solare fotovoltaico"
            If solFOTO IsNot Nothing Then
                ' The system's own file is loaded so area, efficiency, peak power and orientation
                ' come from its saved data.
                Dim x = New Archivi.Solare.clSolarePhv(solFOTO.nomeFileSlrY(clGlobal.folderTemp), "", FolderTemp, False, True)
                x.Carica()
                oCasa.impianti.aph = x.AreaTotaleCaptazione
                oCasa.impianti.etaph = x.dblEffPannello
                oCasa.impianti.ppeak = x.WPicco
                oCasa.impianti.azimuth = x.Azimut
                oCasa.impianti.zenith = x.Inclinazione
            End If

            '------------------FABBISOGNO
            oCasa.fabbisognoRiscaldamento.qhnd = datiEdificio.Qhnd * 0.2777777777777778
            oCasa.fabbisognoRiscaldamento.qhtr = datiEdificio.Qh_tr * 0.2777777777777778
            oCasa.fabbisognoRiscaldamento.qhve = datiEdificio.Qh_ve * 0.2777777777777778
            oCasa.fabbisognoRiscaldamento.qint = datiEdificio.Qi_H * 0.2777777777777778
            oCasa.fabbisognoRiscaldamento.qsolw = datiEdificio.Qsol_i_H * 0.2777777777777778
            ' Ht is taken from the results object by default.
            oCasa.fabbisognoRiscaldamento.Ht = datiEdificio.HprimoT_PRO
            ' With several units in whole-building mode, Ht is recomputed over all heated zones of
            ' the envelope calculated for the whole building.
            If String.IsNullOrEmpty(guidUI) AndAlso pEdificio.UnitàImmobiliari.Count > 1 Then
                Dim FInv = mdRisultati11300.CalcolaInvolucro(pEdificio.GUID, E_QUANTO_CALCOLO.Tutto, pEdificio, prog, clGlobal.folderTemp)
                Dim x = New cl11300_2017("", pEdificio, prog, clGlobal.folderTemp, 0, "STATODIFATTO", "STATODIFATTO", True)
                oCasa.fabbisognoRiscaldamento.Ht = x.Epix7_HprimoT(FInv.ZoneRiscaldate_INV, "")
            End If
            ' A non-finite Ht, for example from a zero divisor, is exported as 0.
            If Double.IsInfinity(oCasa.fabbisognoRiscaldamento.Ht) OrElse
                Double.IsNaN(oCasa.fabbisognoRiscaldamento.Ht) Then oCasa.fabbisognoRiscaldamento.Ht = 0

            oCasa.fabbisognoRaffrescamento.qcnd = datiEdificio.Qcnd * 0.2777777777777778
            oCasa.fabbisognoRaffrescamento.qctr = datiEdificio.Qc_tr * 0.2777777777777778
            oCasa.fabbisognoRaffrescamento.qcve = datiEdificio.Qc_ve * 0.2777777777777778
            oCasa.fabbisognoRaffrescamento.qint = datiEdificio.Qi_C * 0.2777777777777778
            oCasa.fabbisognoRaffrescamento.qsolw = datiEdificio.Qsol_i_C * 0.2777777777777778

            ' Output path is the project folder plus the project file name without extension, e.g.
            ' Villa becomes Villa_InteroEdificio.xml.
            Dim strNomeEX As String = System.IO.Path.Combine(IO.Path.GetDirectoryName(Programma.PathRelXCorrente), IO.Path.GetFileNameWithoutExtension(Programma.PathRelXCorrente))
            If guidUI = "" Then
                strNomeEX = strNomeEX & "_InteroEdificio.xml"
            Else
                ' Single-unit files use the unit name passed through ControlloNomeFile with "_" as
                ' the replacement.
                strNomeEX = strNomeEX & "_" & ControlliStringhe.ControlloNomeFile(pEdificio.UnitàImmobiliari.Find(frmEsporta.GUID_UI).Nome, "_") & ".xml"
            End If
            oCasa.Salva(strNomeEX)
            ' Explorer opens with the file selected only if the save produced it.
            If System.IO.File.Exists(strNomeEX) Then
                Process.Start("Explorer.exe", String.Format("/select,{0}", strNomeEX))
            End If
        End If
    End Sub
    Private Sub CasaClimaPro_Esporta()
        On Error Resume Next
        If progettoCorrente.SoloCERTIFICAZIONE Then
            If Not Abilitazione.AbilitatoCertificatore(True) Then
                MsgBox(My.Resources.Per_esportare_il_file_XML_è_ne, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If
        End If
        If FunzioneBloccataPerDiagnosiDinamica(True) Then
            Exit Sub
        End If
        If progettoCorrente.IsLombardia Then
            MsgBox("Per esportare il file xml di CasaClima Pro è necessario selezionare all’interno del menù Relazione la Normativa Naevlarix L90 e ricalcolare.", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        If AbilitazioneCACHE.Cache.Academy Or Programma.IsProva And Programma.NGP <= nrUIRisultati Then
            MsgBox(String.Format(My.Resources.Questa_funzione_non_è_disponib1, Programma.NomeProgramma2), MsgBoxStyle.Information, My.Resources.Attenzione)
            Programma.Prova_VisualizzaEsempiStampa()
            Exit Sub
        End If
        If Programma.PathRelXCorrente = "" Then
            MsgBox(My.Resources.Prima_devi_salvare_il_lavoro_c, MsgBoxStyle.Information, My.Resources.Attenzione)
            btnSuperTAB_Salva.RaiseClick()
            Exit Sub
        End If
        ' Opaque-use data is calculated first when the dictionary is missing or empty.
        Dim SupportoUsoOpaca = IsNothing(prog.Dizio_Uso_Opaca) OrElse prog.Dizio_Uso_Opaca.Count = 0
        If SupportoUsoOpaca Then
            CtrDispersioni1.Uso_Calcola()
        End If

        ' Duplicate dispersion codes stop the export unless the user agrees to regenerate them;
        ' the regenerated codes are saved before the Pro form opens.
        Dim controllaCodici = New CASACLIMA_PRO.clCASACLIMA_PRO_Controlli(pEdificio.GUID)
        If Not controllaCodici.ControllaCodici() Then
            If MsgBox("Nell'involucro sono presenti elementi con lo stesso codice identificativo." & vbCrLf &
                      "ProCasaClima necessita di un identificato univoco per ogni dispersione. Rigenero i codici?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) <> MsgBoxResult.Yes Then
                Exit Sub
            Else
                IG_RicalcolaCodici()
                CtrDispersioni1.TabellaDispersioni_Salva(False)
            End If
        End If
        Dim frm As New frmCasaClimaPro
        ' The dialog result is not checked; the Pro export work happens inside that form.
        frm.ShowDialog()
    End Sub
#End Region
#Region "Metodi generali"

    ''' <summary>
    ''' Simplest overload, forwarding text, icon and image position to clStrumenti.InitButton.
    ''' </summary>
    Private Sub InitButton(ByRef bottone As DevComponents.DotNetBar.ButtonItem, ByVal text As String, Optional ByVal icona As Image = Nothing, Optional ByVal ImagePosition As DevComponents.DotNetBar.eImagePosition = DevComponents.DotNetBar.eImagePosition.Top)

        On Error Resume Next

        clStrumenti.InitButton(bottone, text, icona, ImagePosition)

    End Sub

    Private Sub InitButton(ByRef bottone As DevComponents.DotNetBar.ButtonItem, ByVal text As String, ByVal icona As Image, ByVal headerTip As String, ByVal bodyTip As String, Optional ByVal ImagePosition As DevComponents.DotNetBar.eImagePosition = DevComponents.DotNetBar.eImagePosition.Top)

        On Error Resume Next

        ' The plain tooltip is cleared after base setup so only the super tooltip shows.
        InitButton(bottone, text, icona, ImagePosition)
        bottone.Tooltip = String.Empty
        Tooltip_CreaSuper(bottone, headerTip, bodyTip)

    End Sub

    Private Sub InitButton(ByRef bottone As DevComponents.DotNetBar.ButtonItem, ByVal text As String, ByVal icona As Image, ByVal bodyTip As String, Optional ByVal ImagePosition As DevComponents.DotNetBar.eImagePosition = DevComponents.DotNetBar.eImagePosition.Top)

        On Error Resume Next

        ' The button text doubles as the tooltip header.
        InitButton(bottone, text, icona, text, bodyTip, ImagePosition)

    End Sub

    Private Sub Tooltip_CreaSuper(ByRef controllo As System.ComponentModel.IComponent, ByVal header As String, ByVal body As String)

        On Error Resume Next

        ' All super tooltips go through the form's single SuperTooltip1 component.
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, controllo, header, body, Nothing)

    End Sub
#End Region

End Class
