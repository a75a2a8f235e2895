' Loads calculated certification results from XML for the whole building and for each unit flagged
' for the superbonus intervention, and copies those figures into a Scenario. A Boolean selects the
' Scenario's "2" fields (improved case) or its "1" fields (current case).
' Calcola_ConsolidaRisultati then asks ctrTabConfronta and the Scenario to work out payback, the
' ecobonus evaluation and the deductions, and writes the scenario, building and intervention type
' into Archivi.ClGlobal.prog. State is shared through Archivi.ClGlobal.edificio, the
' _OutCertEdificio and OutCertUI members and pGUID_CERTIFICAZIONE. Small helpers delete temporary
' files, start a print log and strip a few HTML tags.
Imports System.Data.SqlServerCe
Imports System.Drawing
Imports System.IO
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Windows.Forms
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.Metro
Imports devDept.Eyeshot.Translators
Imports Newtonsoft.Json
Imports Syncfusion
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.Pdf
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.PdfViewer
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports Vista.Dialogs
Imports WW.Cad.Base
Imports WW.Cad.Drawing
Imports WW.CoreApp.GruppoLavoro.TermologCloudServices.LibSuperbonus
Imports WW.CoreApp.TermologCloud.LibSuperbonusCommon
Imports WW.CoreApp.TermologCloud.NamiMiPlusServices.LibNamiMiPlus

Partial Public Class clStampaInterventoSuperbonus

#Region "public"
#End Region

#Region "private"

    ''' <summary>
    ''' Copies one certification output into either the improved ("2") or the current ("1") set of
    ''' Scenario fields, covering heating, hot water, cooling, ventilation, lighting, CO2, class and
    ''' per-fuel annual energy. For the current case it also sets the ecobonus surface and spending
    ''' limit.
    ''' </summary>
    Private Sub CalcolaIntervento2013_Legge90_LeggiRisultati(QuestoEilCalcolo_ScenarioMIGLIORATO As Boolean, ByRef Scenario As Archivi.Certificazione.Scenario, outCertificazione As Archivi.clCertificazione_OUTPUT)
        On Error Resume Next
        ' This one list starts as Nothing and is passed as the third argument to every
        ' VettoreEnergetico_EnergiaAnnuaConsumata call in both branches.
        Dim Qp_BiomassaSolida1 As List(Of Double) = Nothing

        If QuestoEilCalcolo_ScenarioMIGLIORATO Then
            Scenario.Q2 = outCertificazione.Qp_H_nren
            Scenario.QP_HW2 = outCertificazione.Qp_gl_nren
            Scenario.Qhw2 = outCertificazione.Qhw
            Scenario.Qw2 = outCertificazione.Qp_W_nren

            Scenario.EtaGw2 = outCertificazione.Eta_g_W_nren
            Scenario.EtaG2 = outCertificazione.Eta_g_H_nren
            Scenario.EtaGLim2 = outCertificazione.Eta_g_H_limite_nren_CER
            Scenario.EPI2 = outCertificazione.Ep_H_nren
            Scenario.Qt2 = outCertificazione.Qhnd
            Scenario.EpACS2 = outCertificazione.Ep_W_nren
            Scenario.CO2_2 = outCertificazione.CO2_gl
            Scenario.EpiInvolucro2 = outCertificazione.Ep_invol_H
            Scenario.EpTot2 = outCertificazione.Ep_gl_nren

            If Not outCertificazione.Certificazione_Legge90 Is Nothing Then
                Scenario.ClasseGLOBALE2 = Archivi.clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(outCertificazione.Certificazione_Legge90.Classe)
            End If

            Scenario.EpglNRen2 = outCertificazione.Ep_gl_nren

            'C
            Scenario.QC2 = outCertificazione.Qp_C_nren
            Scenario.QtC2 = outCertificazione.Qcnd
            Scenario.EPIC2 = outCertificazione.Ep_C_nren
            Scenario.EPIinvolucroC2 = outCertificazione.Ep_invol_C
            Scenario.ETAGC2 = outCertificazione.Eta_g_C_nren
            Scenario.ETAGCLIM2 = outCertificazione.Eta_g_C_Limite_nren_CER

            'V
            Scenario.QV2 = outCertificazione.Qp_V_nren
            ' Ventilation has no net-need figure here, so the need and envelope values are forced
            ' to 0 and only primary energy and EP are carried over.
            Scenario.QtV2 = 0
            Scenario.EPIV2 = outCertificazione.Ep_V_nren
            Scenario.EPIinvolucroV2 = 0


            'L
            Scenario.QL2 = outCertificazione.Qp_L_nren / 3.6
            Scenario.QtL2 = outCertificazione.Qp_L_ren / 3.6
            Scenario.EPIL2 = outCertificazione.Ep_L_nren
            Scenario.EPIinvolucroL2 = 0

            Scenario.Qp_BiomassaSolida2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, False, Qp_BiomassaSolida1)
            Scenario.Qp_BiomassaLiquida2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, False, Qp_BiomassaSolida1)
            Scenario.Qp_EnergiaElettrica2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA, False, Qp_BiomassaSolida1)
            Scenario.Qp_Gas2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, False, Qp_BiomassaSolida1)
            Scenario.Qp_Gasolio2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.GASOLIO, False, Qp_BiomassaSolida1)
            Scenario.Qp_GPL2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.GPL, False, Qp_BiomassaSolida1)
            Scenario.Qp_OlioComb2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE, False, Qp_BiomassaSolida1)
            Scenario.Qp_Teleriscaldamento2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, False, Qp_BiomassaSolida1)
            Scenario.Qp_Teleraffrescamento2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento, False, Qp_BiomassaSolida1)
            Scenario.Qp_Carbone2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.CARBONE, False, Qp_BiomassaSolida1)
            Scenario.Qp_Rifiuti2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, False, Qp_BiomassaSolida1)

            Scenario.ValutazioneEcobonus.DatiInput.QualitàInverno2 = outCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
            Scenario.ValutazioneEcobonus.DatiInput.QualitàEstate2 = outCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Estate


        Else

            Scenario.Qw1 = outCertificazione.Qp_W_nren
            Scenario.Qhw1 = outCertificazione.Qhw
            Scenario.EpACS1 = outCertificazione.Ep_W_nren
            Scenario.EtaGw1 = outCertificazione.Eta_g_W_nren
            Scenario.Q1 = outCertificazione.Qp_H_nren
            Scenario.Qt1 = outCertificazione.Qhnd
            Scenario.EPI1 = outCertificazione.Ep_H_nren
            Scenario.EpiInvolucro1 = outCertificazione.Ep_invol_H
            Scenario.EtaG1 = outCertificazione.Eta_g_H_nren
            Scenario.EtaGLim1 = outCertificazione.Eta_g_H_limite_nren_CER


            'C
            Scenario.QC1 = outCertificazione.Qp_C_nren
            Scenario.QtC1 = outCertificazione.Qcnd
            Scenario.EPIC1 = outCertificazione.Ep_C_nren
            Scenario.EPIinvolucroC1 = outCertificazione.Ep_invol_C
            Scenario.ETAGC1 = outCertificazione.Eta_g_C_nren
            Scenario.ETAGCLIM1 = outCertificazione.Eta_g_C_Limite_nren_CER

            'V
            Scenario.QV1 = outCertificazione.Qp_V_nren
            Scenario.QtV1 = 0
            Scenario.EPIV1 = outCertificazione.Ep_V_nren
            Scenario.EPIinvolucroV1 = 0

            'L
            Scenario.QL1 = outCertificazione.Qp_L_nren / 3.6
            Scenario.QtL1 = outCertificazione.Qp_L_ren / 3.6
            Scenario.EPIL1 = outCertificazione.Ep_L_nren
            Scenario.EPIinvolucroL1 = 0


            Scenario.CO2_1 = outCertificazione.CO2_gl
            Scenario.EpTot1 = outCertificazione.Ep_gl_nren

            Scenario.ClasseGLOBALE1 = Archivi.clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(outCertificazione.Certificazione_Legge90.Classe_PRO)
            Scenario.QP_HW1 = outCertificazione.Qp_gl_nren

            Scenario.EpglNRen1 = outCertificazione.Ep_gl_nren

            Scenario.Qp_BiomassaSolida1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, False, Qp_BiomassaSolida1)
            Scenario.Qp_BiomassaLiquida1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, False, Qp_BiomassaSolida1)
            Scenario.Qp_EnergiaElettrica1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA, False, Qp_BiomassaSolida1)
            Scenario.Qp_Gas1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, False, Qp_BiomassaSolida1)
            Scenario.Qp_Gasolio1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.GASOLIO, False, Qp_BiomassaSolida1)
            Scenario.Qp_GPL1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.GPL, False, Qp_BiomassaSolida1)
            Scenario.Qp_OlioComb1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE, False, Qp_BiomassaSolida1)
            Scenario.Qp_Teleriscaldamento1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, False, Qp_BiomassaSolida1)
            Scenario.Qp_Teleraffrescamento1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento, False, Qp_BiomassaSolida1)
            Scenario.Qp_Carbone1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.CARBONE, False, Qp_BiomassaSolida1)
            Scenario.Qp_Rifiuti1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, False, Qp_BiomassaSolida1)


            ' When the certification being printed is the whole building, the ecobonus surface is
            ' the building's Superficie_2013 and the spending limit is recalculated with the unit
            ' count, for example 4 units gives RicalcolaLimiteSpesa(4). Otherwise the matching
            ' unit's surface is used with a count of 1.
            If pGUID_CERTIFICAZIONE = Archivi.ClGlobal.edificio.GUID Then
                Scenario.ValutazioneEcobonus.DatiInput.Superficie = Archivi.ClGlobal.edificio.Superficie_2013
                Scenario.ValutazioneEcobonus.DatiInput.RicalcolaLimiteSpesa(Archivi.ClGlobal.edificio.UnitàImmobiliari.Count)
            Else
                Scenario.ValutazioneEcobonus.DatiInput.Superficie = Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(pGUID_CERTIFICAZIONE).Superficie_2013
                Scenario.ValutazioneEcobonus.DatiInput.RicalcolaLimiteSpesa(1)
            End If

            Scenario.ValutazioneEcobonus.DatiInput.QualitàInverno1 = outCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
            Scenario.ValutazioneEcobonus.DatiInput.QualitàEstate1 = outCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Estate

        End If


    End Sub

    ''' <summary>
    ''' Consolidates a Scenario after its results have been read. It runs the comparison control's
    ''' consolidation, updates and calculates the simple payback time, then updates and calculates
    ''' the ecobonus evaluation. The superbonus steps below run only when the project has SuperBonus
    ''' enabled.
    ''' </summary>
    Private Sub Calcola_ConsolidaRisultati(ByRef Scenario As Archivi.Certificazione.Scenario)
        On Error Resume Next
        ctrTabConfronta.Calcola_ConsolidaRisultati(Scenario, False, Nothing, Nothing)

        Scenario.AggiornaTempoRitornoSemplice()

        Scenario.TempoRitornoSemplice.Calcola(Nothing)
        Scenario.AggiornaValutazioneEcobonus()
        Scenario.ValutazioneEcobonus.Calcola()
        If Archivi.ClGlobal.prog.SuperBonus Then
            ' Records which scenario and which certification (the whole building, by GUID, with
            ' its unit count) the tax-bonus data refers to, before the deductions control receives
            ' the scenario.
            Archivi.ClGlobal.prog.SuperBonus_GUID_Scenario = Scenario.GUID
            Archivi.ClGlobal.prog.UIBonusFiscali = Archivi.ClGlobal.edificio.GUID
            Archivi.ClGlobal.prog.NrUIBonusFiscali = Archivi.ClGlobal.edificio.UnitàImmobiliari.Count
            BonusFiscali.ctrDetrazioni.SettaDatiScenario(Scenario)

            Scenario.AggiornaValutazioneDetrazioni(False, Archivi.ClGlobal.Compenso)

            ' REN6 scenarios stop here, so the Legge90 intervention type and the generator flags
            ' below keep whatever values they already had.
            If Scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN6 Then Exit Sub

            ' Classifies the intervention. The default is window replacement. Opaque-element
            ' replacement with an intervention surface above 25% becomes a second-level major
            ' renovation, and 25% or less becomes an envelope retrofit; for example, 30 gives the
            ' first and exactly 25 gives the second. Without opaque work, a generator replacement
            ' gives the generator-only type.
            Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.SOSTITUZIONE_INFISSI
            Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto = Scenario.HaSostituzioneDiGeneratore
            Archivi.ClGlobal.prog.boolSostituzione_Generatore = Scenario.HaSostituzioneDiGeneratore
            If Scenario.HaSostituzioneDiOpache(True) Then
                If Scenario.ValutazioneDetrazioni.DatiInput.InterventoSuperficiePerc > 25 Then
                    Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                Else
                    Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                End If
            Else
                If Scenario.HaSostituzioneDiGeneratore Then
                    Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills _OutCertEdificio, _Calcolato and OutCertUI. With no GUID it reads the base results;
    ''' with a scenario GUID it reads that scenario's results, passing True as the sixth constructor
    ''' argument together with the GUID.
    ''' </summary>
    Private Sub CaricaDati(Optional GUID_Scenario As String = "")
        On Error Resume Next

        If String.IsNullOrEmpty(GUID_Scenario) Then
            _OutCertEdificio = New Archivi.clCertificazione_OUTPUT(My.Resources.Intero_edificio, Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.edificio.GUID, False, False, False, False, "", Archivi.ClGlobal.E_COSA_CALCOLO.TUTTO, False)
            _Calcolato = OutCertEdificio.CaricaDaXML
            ' OutCertUI is emptied first, so when the building XML fails to load (Calcolato is
            ' False) the list stays empty and no unit is processed.
            OutCertUI.Clear()
            If Calcolato Then

                For Each UI As Archivi.Edificio.UnitàImmobiliare In edificio.UnitàImmobiliari

                    ' Only units flagged for the superbonus intervention are added. Their cached
                    ' out_Certificazione_2013 is reused unless it has no Legge90 certification; in
                    ' that case it is rebuilt from XML and stored back on the unit.
                    If UI.Dati_Aggiuntivi.InterventoSuperBonus Then
                        If UI.out_Certificazione_2013.Certificazione_Legge90 Is Nothing Then

                            UI.out_Certificazione_2013 = New Archivi.clCertificazione_OUTPUT(UI.Nome, Archivi.ClGlobal.folderTemp, UI.GUID, False, False, False, False, "", Archivi.ClGlobal.E_COSA_CALCOLO.TUTTO, False)
                            UI.out_Certificazione_2013.CaricaDaXML()
                            UI.out_Certificazione_2013.Certificazione_Legge90 = New Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix(UI.out_Certificazione_2013)
                            ' Builds the Legge90 certification on the newly loaded output so that
                            ' later reads of Certificazione_Legge90 find it populated.
                            CType(UI.out_Certificazione_2013.Certificazione_Legge90, Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)

                        End If
                        ' The certification name is set to the unit name even for a reused cached
                        ' output.
                        UI.out_Certificazione_2013.Nome_Certificazione = UI.Nome
                        OutCertUI.Add(UI.out_Certificazione_2013)

                    End If
                Next
            End If

        Else
            _OutCertEdificio = New Archivi.clCertificazione_OUTPUT(My.Resources.Intero_edificio, Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.edificio.GUID, False, False, True, False, GUID_Scenario, Archivi.ClGlobal.E_COSA_CALCOLO.TUTTO, False)
            _Calcolato = OutCertEdificio.CaricaDaXML
            OutCertUI.Clear()
            If Calcolato Then

                For Each UI As Archivi.Edificio.UnitàImmobiliare In edificio.UnitàImmobiliari

                    If UI.Dati_Aggiuntivi.InterventoSuperBonus Then
                        ' For a scenario, each unit gets a fresh local output that is never stored
                        ' on the unit, so the cached base results from the other branch stay
                        ' untouched.
                        Dim out_Certificazione_2013 As New Archivi.clCertificazione_OUTPUT(UI.Nome, Archivi.ClGlobal.folderTemp, UI.GUID, False, False, True, False, GUID_Scenario, Archivi.ClGlobal.E_COSA_CALCOLO.TUTTO, False)
                        out_Certificazione_2013.CaricaDaXML()
                        out_Certificazione_2013.Certificazione_Legge90 = New Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix(out_Certificazione_2013)
                        CType(out_Certificazione_2013.Certificazione_Legge90, Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)

                        out_Certificazione_2013.Nome_Certificazione = UI.Nome
                        OutCertUI.Add(out_Certificazione_2013)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes every path in the list by passing it as an array to
    ''' Strumenti.Programma.EliminaFiles.
    ''' </summary>
    Private Sub pulisciTemp(listaDocumenti As List(Of String))
        Strumenti.Programma.EliminaFiles(listaDocumenti.ToArray)
    End Sub

    Private Sub eliminaFile(file As String)
        ' The existence check makes a missing file a no-op instead of a failed delete.
        If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
    End Sub

    Private Sub inizializzaLogStampa()

        'indicoil file
        nomefileLog = System.IO.Path.Combine(pFoldertemp, "LOGStampa_" & Date.Now.ToString.Replace(":", "-").Replace("/", "-") & ".txt")
        ' Opened with append False, so an existing file with the same name is overwritten; the
        ' writer is closed right after the three-line banner.
        Dim pPPPP As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(nomefileLog, False)
        pPPPP.WriteLine("----------------------------------")
        pPPPP.WriteLine("-Log stampa intervento superbonus-")
        pPPPP.WriteLine("----------------------------------")
        pPPPP.Close()
    End Sub

    ''' <summary>
    ''' Turns text carrying simple HTML into plain text. Bold tags are removed and &lt;br/&gt;
    ''' becomes a space so that words on either side do not run together; for example,
    ''' "&lt;b&gt;A&lt;/b&gt;&lt;br/&gt;B" becomes "A B". Only these exact lowercase forms are
    ''' matched, so "&lt;BR&gt;" or "&lt;br /&gt;" pass through unchanged.
    ''' </summary>
    Private Function filtraTagHTML(testo As String) As String
        'funzione che filtra i casi html seguenti
        testo = testo.Replace("<b>", "")
        testo = testo.Replace("</b>", "")
        testo = testo.Replace("<br/>", " ")
        Return testo
    End Function

#End Region
End Class
