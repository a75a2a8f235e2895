' Post-processes energy-certification results for particular local rules and derives CO2 figures,
' working on the shared project state of cl11300_2017 (progettoCorrente, Edificio, the trace
' writer swrScrivi and the progress controls). The Torino and Trento methods save problem and
' result XML first; then, for centralized heating serving more than one unit, they call
' Epix5_Certificazione_Unita_Immobiliare_Con_H_Centralizzato. The Torino and CO2 methods change a
' clCertificazione_OUTPUT passed ByRef, while the Trento method builds one per unit (and one for
' the building) from XML, adds the Trento Legge90 certification and saves it again. Each method
' writes an optional trace file when AbilitaTXT is set, advances the progress bar when MostraStato
' is set, and runs under On Error Resume Next. DistruggiImmagini releases two cached images.
Imports Logical.Functions
Imports System.Web
Imports System.IO




Imports TERMOLOG.Strumenti.Strumenti_UI
Imports TERMOLOG.Archivi

Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.clLogica
Imports TERMOLOG.Archivi.clLogica_Annullamento_Variabili
Imports TERMOLOG.Archivi.clLogica_EdificiDiFamiglia
Imports TERMOLOG.Archivi.clLogica_Detrazione_Fiscale
Imports TERMOLOG.Archivi.clLogica_Incentivi_500
Imports TERMOLOG.Archivi.clLogica_Prestazioni_Limite
Imports TERMOLOG.Archivi.clLogica_Verifica
Imports TERMOLOG.Archivi.clLogica_Sistemi_Distribuzione

Imports TERMOLOG.Archivi.clLogica_Incrementi
Imports TERMOLOG.Archivi.clLogica_Impianto
Imports TERMOLOG.Archivi.clLogica_Perimetro
Imports TERMOLOG.Archivi.clLogica_Trasmittanze
Imports TERMOLOG.Archivi.clLogica_Sottofinestra


Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti.Common

Imports TERMOLOG.Archivi.ClGlobal.eZona_climatica

Imports TERMOLOG.Archivi.ClGlobal.eTipo_verifica_impianto_fotovoltaico

Imports TERMOLOG.Archivi.ClGlobal.eRaccomandazioni
Imports TERMOLOG.Archivi.ClGlobal.eBonus_500
Imports TERMOLOG.Archivi.ClGlobal.eDocumenti_Allegati
Imports TERMOLOG.Archivi.ClGlobal.eConcioModalita
Imports TERMOLOG.Archivi.ClGlobal.eMetanoPropaneGPL
Imports TERMOLOG.Archivi.ClGlobal.eTipo_vetro_finestra
Imports TERMOLOG.Archivi.ClGlobal.eCorregione
Imports TERMOLOG.Archivi.ClGlobal.eConsumiElettrici
Imports TERMOLOG.Archivi.ClGlobal.eConsumiGas
Imports TERMOLOG.Archivi.ClGlobal.eClasse_scomposizione
Imports TERMOLOG.Archivi.ClGlobal.eTipo_sottofinestra
Imports TERMOLOG.Archivi.ClGlobal.eTipo_scomposizione_disperdente
Imports TERMOLOG.Archivi.ClGlobal.eTipo_scomposizione

Imports TERMOLOG.Archivi.ClGlobal.eOut_posizione_finestra
Imports TERMOLOG.Archivi.ClGlobal.eTipo_struttura
Imports TERMOLOG.Archivi.ClGlobal.eCorrezione_ombreggiamento
Imports TERMOLOG.Archivi.ClGlobal.eTipo_ombreggiamento_est
Imports TERMOLOG.Archivi.ClGlobal.eTipo_scomposizione_Habitech
Imports TERMOLOG.Archivi.ClGlobal.eTipo_apertura_finestra
Imports TERMOLOG.Archivi.ClGlobal.eIdentificativo_operatore

Imports TERMOLOG.Archivi.ClGlobal.eTipo_esportazione_testi
Imports TERMOLOG.Archivi.ClGlobal.eTipo_signoreEESignora
Imports TERMOLOG.Archivi.ClGlobal.eTIPOGeneratoreACS
Imports TERMOLOG.Archivi.ClGlobal.eTipo_chiudischerma


Imports TERMOLOG.Archivi.ClGlobal.eOut_coordinate_componente
Imports TERMOLOG.Archivi.ClGlobal.eOut_stampa_maggiorazione_isolamento
Imports TERMOLOG.Archivi.ClGlobal.eOut_qualita_isolamento_struttura_leggera_pesante

Imports TERMOLOG.Archivi.ClGlobal.eCorrezione_ombreggiamento_Habitech
Imports TERMOLOG.Archivi.ClGlobal.eId_riduzione_forfettaria
Imports TERMOLOG.Archivi.ClGlobal.eUnità_di_misura_isolamento_termico
Imports TERMOLOG.Archivi.ClGlobal.eOut_stagione
Imports TERMOLOG.Archivi.ClGlobal.ePeriodo
Imports TERMOLOG.Archivi.ClGlobal.eTipo_scomposizione_plurima_ETI
Imports TERMOLOG.Archivi.ClGlobal.eTipologia_rete_distribuzione
Imports TERMOLOG.Archivi.ClGlobal.eTipo_temperatura
Imports TERMOLOG.Archivi.ClGlobal.eTipo_trasparente
Imports TERMOLOG.Archivi.ClGlobal.eIn_tipologia_struttura_confinante
Imports TERMOLOG.Archivi.ClGlobal.eStampe
Imports TERMOLOG.Archivi.ClGlobal.eContatore_ACS
Imports TERMOLOG.Archivi.ClGlobal.eGradi_emmissivita_superficiali
Imports TERMOLOG.Archivi.ClGlobal.eOut_posizione_locale


Imports TERMOLOG.Archivi.ClGlobal.eDescrizione_documento
Imports TERMOLOG.Archivi.ClGlobal.eMetodoCalcoloDatiDiRaffrescamento_2015
Imports TERMOLOG.Archivi.ClGlobal.eTipo_doc_allegato
Imports TERMOLOG.Archivi.ClGlobal.eTipo_certificazione
Imports TERMOLOG.Archivi.ClGlobal.eAccumuloTermico
Imports TERMOLOG.Archivi.ClGlobal.eIn_sp_fin_linear_thermal_transmittance
Imports TERMOLOG.Archivi.ClGlobal.eValori_raccomandazioni
Imports TERMOLOG.Archivi.ClGlobal.eTipo_verifica_file_pdf_asseverazione_Cliente
Imports TERMOLOG.Archivi.ClGlobal.eOrigine_dati_trasmittanza
Imports TERMOLOG.Archivi.ClGlobal.eTipo_controllo_pertinenze
Imports TERMOLOG.Archivi.ClGlobal.eTipo_presenza_serramento

Imports TERMOLOG.Archivi.ClGlobal.eModalita_costruzione_passo_passo
Imports TERMOLOG.Archivi.ClGlobal.eStato_progetto_per_modulo
Imports TERMOLOG.Archivi.ClGlobal.eNomePagina
Imports TERMOLOG.Archivi.ClGlobal.ePrestazione_energetica
Imports TERMOLOG.Archivi.clLogica_Banche_Compatibilita
Imports TERMOLOG.Archivi.ClGlobal.eTipo_acs
Imports TERMOLOG.Archivi.ClGlobal.eOut_centralizzato
Imports System.Globalization

Imports TERMOLOG.Archivi.ClGlobal.eOut_metodo_calcolo_ombreggiamento_motivazione
Imports TERMOLOG.Archivi.ClGlobal.eOut_tipo_orientamento
Imports TERMOLOG.Archivi.ClGlobal.eOut_orientamento_pilastro
Imports TERMOLOG.Archivi.ClGlobal.eUtilizzo_testo_preimpostato
Imports TERMOLOG.Archivi.ClGlobal.eTipoEvidenziaRaccomandazioni
Imports TERMOLOG.Archivi.ClGlobal.cv_LeggeSumma
Imports TERMOLOG.Archivi.ClGlobal.eBanche

Imports TERMOLOG.Archivi.clLogica_Relazione_Legge10

Imports TERMOLOG.Archivi.clLogica_Orientamento

Imports TERMOLOG.Archivi.clLogica_Edificio_Tailored

Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Edificio.UnitàImmobiliare
Imports System.Drawing.Imaging
Imports TERMOLOG.Archivi.clEsporta_testi

Imports TERMOLOG.Archivi.clLogica_Audit_bilancio
Imports TERMOLOG.Strumenti.ClFunzioni_Generali.eTipoTrattino
Imports TERMOLOG.Strumenti.clSCALDAQUA_Storage.Generatore.S_TRS_MODULO.S_TRS_GENERATORE
Imports TERMOLOG.Strumenti.ClFunzioni_Generali

Imports TERMOLOG.XCAD2D.clLogicaCAD
Imports TERMOLOG.XCad2D.clCad
Imports TERMOLOG.XCAD2D.clCadDimensioni
Imports TERMOLOG.XCad2D.clCAD_Oggetto_Serramento
Imports TERMOLOG.Archivi.clDatabase
Imports TERMOLOG.PontiTermiciFEM.BibliotecaDinamica.clBibliotecaDinamicaClasse
Imports TERMOLOG.PontiTermiciFEM.clGlobal.eLinguaIsoterma
Imports WW

Imports System.Linq
Imports TERMOLOG.Computi.c_ElettricoTermico
Imports TERMOLOG.ArchiviUI.ClArchiviGlobali
Imports TERMOLOG.Archivi.clLogica_Messaggi
Imports Syncfusion.XlsIO
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi.clLogica_Landscape
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi.clLogica_HY_Scegli_Modalita
Imports TERMOLOG.Archivi.clLogica_Suddivisione
Imports TERMOLOG.Archivi.clInterfaccia_Evidenzia
Imports devDept.Eyeshot

Imports LibraryEvidenzia.ConstPDF
Imports Syncfusion.PdfViewer.Windows
Imports TERMOLOG.IG.clIgrometrica
Imports TERMOLOG.Computi.cfConsumoElettricoMotoRiduttore

Imports TERMOLOG.PontiTermiciFEM
Imports System.Runtime.InteropServices
Imports TERMOLOG.Computi.clCalcolaCompensazione

Imports System.Web.UI
Imports TERMOLOG.Archivi.clLogicaAttestatoDiPrestazioneEnergetica


Imports System.Net.Mail
Imports TERMOLOG.Archivi.clLogica_PdfCondominio

Imports TERMOLOG.PontiTermiciFEM.clCalcolaFEM
Imports TERMOLOG.Archivi.clCertificazione_Solare_Legge90_Torino_2021
Imports TERMOLOG.Archivi.clCertificazione_Immagini_Legge90_Torino
Imports TERMOLOG.Archivi.clCertificazione_Centrale_Immagini_Legge90_Torino
Imports TERMOLOG.Archivi.clCertificazione_Immagini_Legge90_Trento
Imports System.Web.Script.Serialization


Imports TERMOLOG.Archivi.clCertificazione_Immagini_Legge90
Imports LibraryEvidenzia
Imports TERMOLOG.Archivi.clCertificazione_Solare_Legge90_Toscana_2023
Imports TERMOLOG.pdfTabula
Imports TERMOLOG.Archivi.clInterfaccia_Evidenzia_SistemiRiscaldamento
Partial Public Class cl11300_2017
    Inherits cl11300

    '*** Memorizzo gli oggetti grafici

    '*** ATTENZIONE : richiamato nel calcolo Termoautonoma
    '///////////////////////////////////////////////////////////////////////
    'DLGS_141_2010
    '///////////////////////////////////////////////////////////////////////
    Private Sub Epix5_MettiDaParteValoriTORINO(ByRef outCertificazione As TERMOLOG.Archivi.clCertificazione_OUTPUT, Optional ByVal nomeUI_Termoautonoma As String = "")
        ' With On Error Resume Next, a failing statement is skipped and the next one runs, so one
        ' bad value or an unopened writer does not stop the later recalculations or the XML saves.
        On Error Resume Next


        'Calcolo Ep_H_nren e Qp_H_nren.
        'Ep_H_nren il lordo delle fonti rinnovabili
        'Ricalcolo Ep_H_nren e Qp_H_nren, perchè nella prestazione H oltre ad eliminare Ep_FV*Qdel ho tolto anche Ep_SOLARE_TERMICO*Qdel

        'Calcolo il lordo delle fonti rinnovabili

        If (AbilitaTXT = True) Then
            ' The trace file name gets the unit name as a suffix only when one is passed, e.g.
            ' "A1" gives "MettiDaParteValoriTORINO_A1"; an empty name leaves the base name alone,
            ' so building-level and per-unit traces do not overwrite each other.
            Dim NomeFile As String = CreaNomeTxt_2013("MettiDaParteValoriTORINO" & IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma), False)
            ' The second argument False opens the file for overwrite, so each run replaces the
            ' previous trace instead of appending to it.
            swrScrivi = New System.IO.StreamWriter(NomeFile & ".txt", False)
        End If

        ' Every trace write is guarded by AbilitaTXT because swrScrivi is only opened when that
        ' flag is set.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("--- RICALCOLO E SOVRASCRIVO I SEGUENTI DATI [per il comune di Torino]---")

        ' Grosses Ep_H_nren back up by the renewable share QrH, taken as a percentage: with
        ' Ep_H_nren = 80 and QrH = 20 the divisor is (100 - 20) / 100 = 0.8, giving 100. This must
        ' run before Qp_H_nren is rebuilt below, which multiplies this new value.
        outCertificazione.Ep_H_nren = outCertificazione.Ep_H_nren / ((100 - outCertificazione.QrH) / 100)
        ' The renewable part is zeroed because its share has just been folded back into the
        ' non-renewable figure; otherwise it would be counted twice.
        outCertificazione.Ep_H_ren = 0
        ' The log records the QrH used, so the grossed-up figure can be checked by hand against
        ' the original value.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("Ep_H_nren al lordo fonti rinnovabili [ricalcolato con Qrh = " & outCertificazione.QrH & "]: " & outCertificazione.Ep_H_nren)
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("Ep_H_ren [ricalcolato]: " & outCertificazione.Ep_H_ren)

        '2016
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("Ep_HW_nren [ricalcolato]: " & outCertificazione.Ep_gl_nren)

        ' A blank line separates the Ep block from the Qp block in the trace.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("")


        'Calcolo Qp_H_nren ed Ep_H_nren  per UI e EDIFICIO, perchè nella prestazione H oltre ad eliminare Ep_FV*Qdel ho tolto anche Ep_SOLARE_TERMICO*Qdel
        If progettoCorrente.E_Residenziale Then
            'Ricalcolo la stessa cosa che ho fatto prima
            outCertificazione.Qp_H_nren = outCertificazione.Ep_H_nren * (outCertificazione.SNetta_H) * 3.6
        Else
            ' Non-residential buildings scale by the gross heated volume VLordo_H, while
            ' residential ones use the net area SNetta_H; e.g. Ep_H_nren = 100 with VLordo_H = 50
            ' gives 100 * 50 * 3.6 = 18000.
            outCertificazione.Qp_H_nren = outCertificazione.Ep_H_nren * (outCertificazione.VLordo_H) * 3.6
        End If
        ' Zeroed for the same reason as Ep_H_ren: the renewable share is now inside Qp_H_nren.
        outCertificazione.Qp_H_ren = 0

        ' Logged after the recalculation, so the trace shows the overwritten values and not the
        ' original ones.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("Qp_H_nren [ricalcolato]: " & outCertificazione.Qp_H_nren)
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("Qp_H_ren [ricalcolato]: " & outCertificazione.Qp_H_ren)
        '2016 no Qp_hw, ma qp_gl
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("Qp_gl_nren [ricalcolato]: " & outCertificazione.Qp_gl_nren)
        ' Blank separator before the efficiency block.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("")



        'Calcolo Eta_g_H_nren
        outCertificazione.Eta_g_H_nren = Epix5_Calcola_Eta_g(outCertificazione.Qhnd, outCertificazione.Qp_H_nren)
        '2016 modifico la formula perche la devo calcolare anche sulla parte rinnovabile quindi uso Qp_H_tot
        outCertificazione.Eta_g_H_tot = Epix5_Calcola_Eta_g(outCertificazione.Qhnd, outCertificazione.Qp_H_tot)

        ' Eta_g_H_nren is recomputed from the new Qp_H_nren, and Eta_g_H_tot from Qp_H_tot, which
        ' this method does not change; the renewable efficiency is forced to zero to match the
        ' zeroed renewable energy.
        outCertificazione.Eta_g_H_ren = 0

        ' These log lines report the efficiencies just assigned above.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("Eta_g_H_nren [ricalcolato]: " & outCertificazione.Eta_g_H_nren)
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("Eta_g_H_ren [ricalcolato]: " & outCertificazione.Eta_g_H_ren)
        '2016 Eta_g_hw non esiste
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("Eta_g_HW_nren [ricalcolato]: " & outCertificazione.Eta_g_H_nren)
        ' The HW labels reuse the H efficiency fields.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("Eta_g_HW_ren [ricalcolato]: " & outCertificazione.Eta_g_H_ren)

        ' The writer is closed only when it was opened under the same flag; with On Error Resume
        ' Next a failed open leaves these calls skipped silently.
        If (AbilitaTXT = True) Then swrScrivi.Close() 'chiudo file di log

        'salvo il certificato  con i dati (con le unità immobiliari aggiornate)
        Epix5_Problematiche_SalvaXML()
        ' Problems are saved before results; both happen after the outCertificazione changes
        ' above, so the saved XML reflects the Torino recalculation.
        Epix5_Risultati_SalvaXML()

        'per le unità immobiliari , se è centralizzato, il risultato è vuoto e lo riempio con i dati dell'istallazione centralizzata
        If (Edificio.CENTRALIZZATO_Riscaldamento And Edificio.UnitàImmobiliari.Count > 1) = True Then
            ' The condition is heating centralized And more than one unit (the comparison binds
            ' before And). A single-unit building skips this step even when centralized.
            Epix5_Certificazione_Unita_Immobiliare_Con_H_Centralizzato(False)
        End If

        '**** ATTENZIONE - NON RICHIAMARE MESSAGGI

        If (MostraStato = True) Then
            ' Increments by one but never past maximum, so repeated calls on a full bar do not
            ' raise an out-of-range error.
            If (progressBar.value < progressBar.maximum) Then
                progressBar.value += 1
            End If
            If Not (TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar) Then
                ' Toolstrip progress bars are skipped here; every other kind is refreshed
                ' directly.
                progressBar.refresh()
            End If
            If Not ((TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar) Or (TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX)) Then
                ' The parent is repainted only for bars that are neither ToolStripProgressBar nor
                ' ProgressBarX.
                progressBar.Parent.Refresh()
            End If

            ' lblStato is optional; both the text and the refresh are skipped when it is Nothing.
            If (lblStato IsNot Nothing) Then lblStato.Text = "Salvataggio valorei relativi al comune di Torino"
            If (lblStato IsNot Nothing) Then lblStato.Refresh()
        End If

    End Sub

    '///////////////////////////////////////////////////////////////////////
    'Per ogni singola UI deve salvare il documento certificazione_legge90_trento.xml
    '///////////////////////////////////////////////////////////////////////
    Private Sub Epix5_MettiDaParteValoriTRENTO()
        ' Errors are skipped statement by statement, so a unit whose XML fails to load still lets
        ' the loop continue with the next unit.
        On Error Resume Next

        'Ciclo ogni UI e calcola la certificazione Legge90 e la salva in XML
        Epix5_Problematiche_SalvaXML()
        ' Same save order as in the Torino method: problems, then results, then the centralized
        ' fill-in, all before the per-unit loop reads anything back.
        Epix5_Risultati_SalvaXML()

        'per le unità immobiliari , se è centralizzato, il risultato è vuoto e lo riempio con i dati dell'istallazione centralizzata
        If (Edificio.CENTRALIZZATO_Riscaldamento And Edificio.UnitàImmobiliari.Count > 1) = True Then
            ' The centralized fill-in runs before the loop, so the units' out_Certificazione_2013
            ' already holds the centralized data when it is saved and copied below.
            Epix5_Certificazione_Unita_Immobiliare_Con_H_Centralizzato(False)
        End If

        ' Errore collects the warnings for all units, so they are shown once in a single message
        ' box after the loop instead of one box per unit.
        Dim Errore As String = ""
        ' Reused for each unit and then for the building; it is set to Nothing at the end.
        Dim outCertificazione As Archivi.clCertificazione_OUTPUT
        ' N50Media first holds the volume-weighted sum of n50 values and is only later divided by
        ' totVolume to give the average.
        Dim N50Media As Single = 0
        ' Sum of the gross heated volumes of the units that report a blower-door test; it is the
        ' divisor for the average.
        Dim totVolume As Double = 0


        ' Each unit is handled on its own: save, reload, attach the Trento data, certify, save
        ' again, then add to the n50 sums and check the warnings.
        For Each UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

            '23 nov 2015
            UI.out_Certificazione_2013.SalvaXML()

            '12 set 2016
            outCertificazione = New Archivi.clCertificazione_OUTPUT("", folderTemp, UI.GUID, False, False, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, E_COSA_CALCOLO.immobile_ambiente, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
            ' A fresh output object keyed on the unit GUID is built and loaded from XML right
            ' after the unit's own certification was saved, so the Trento data is attached to that
            ' loaded object and not to UI.out_Certificazione_2013.
            outCertificazione.CaricaDaXML()

            '27 nov 2015
            outCertificazione.Qp_H_nren_TRENTO = UI.out_Certificazione_2013.Qp_H_nren
            ' The non-renewable Qp values for H, W and V are copied into the _TRENTO fields before
            ' the Trento certification object is built from outCertificazione.
            outCertificazione.Qp_W_nren_TRENTO = UI.out_Certificazione_2013.Qp_W_nren
            ' All three copies must come before the constructor below, which receives
            ' outCertificazione.
            outCertificazione.Qp_V_nren_TRENTO = UI.out_Certificazione_2013.Qp_V_nren


            ' The certification is created from the loaded output and then computed with the
            ' construction year, whether a blower-door test was done, and its n50 value; the
            ' result is saved with outCertificazione.
            outCertificazione.Certificazione_Legge90_TRENTO = New clCertificazione_Immagini_Legge90_Trento(outCertificazione)
            '30 lug 2021 aggiungo l'anno dell'edificio
            outCertificazione.Certificazione_Legge90_TRENTO.Certificazione(progettoCorrente.AnnoCostruzione, UI.Dati_Aggiuntivi.BlowerDoorTest, UI.Dati_Aggiuntivi.BlowerDoor_N50)
            '23 nov 2015
            outCertificazione.SalvaXML()

            'se il test è stato effettuato su abitazioni esistenti
            '***************************************************************************
            'ricalcolo il parametro n50medio
            '***************************************************************************
            If UI.Dati_Aggiuntivi.BlowerDoorTest Then

                ' Only units with a test add to the average, weighted by volume: n50 = 2 on 300 m³
                ' and n50 = 4 on 100 m³ give a sum of 600 + 400 = 1000 over 400, i.e. 2.5 after
                ' the division below.
                N50Media = N50Media + UI.Dati_Aggiuntivi.BlowerDoor_N50 * UI.VolumeLordo_H_2013
                ' Units without a test add nothing here, so they do not lower the average.
                totVolume = totVolume + UI.VolumeLordo_H_2013

            End If

            'scrivo un messaggio di avviso per le singole unità immobiliari
            'new 28 set 2016 anche per le case unifamiliari è OBBLIGATORIO il BLOWER TEST
            If md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_DGP162 AndAlso outCertificazione.Certificazione_Legge90_TRENTO.BlowerTest_Obbligatorio Then

                ' The warning is raised only when the law check applies and the Trento
                ' certification marks the test as required; a missing test then adds the unit's
                ' name to the message.
                If UI.Dati_Aggiuntivi.BlowerDoorTest = False Then

                    ' The line is built from resource strings around the unit name and ends with
                    ' vbCrLf, so each unit gets its own line in the final message.
                    Errore = Errore & My.Resources.Unità_immobiliare0 & UI.Nome & My.Resources._è_fatto_obbligo_di_eseguire_i & vbCrLf

                    'devo verificare se il valore inserito è conforme con la classe dell'immobile e l'anno di costruzione
                Else

                    ' With a test present, its n50 is compared to the limit for the Anno and
                    ' Classe held by the unit's Trento certification; only a value strictly above
                    ' the limit adds a warning.
                    If UI.Dati_Aggiuntivi.BlowerDoor_N50 > Archivi.clCertificazione_Immagini_Legge90_Trento.Get_N50_max_penalizzazione(outCertificazione.Certificazione_Legge90_TRENTO.Anno, outCertificazione.Certificazione_Legge90_TRENTO.Classe) Then

                        ' Added on top of any earlier lines, so a project can list several units.
                        Errore = Errore & My.Resources.Unità_immobiliare0 & UI.Nome & My.Resources._il_valore_di_n50_inserito_per & vbCrLf

                    End If

                End If

            End If
        Next

        '***************************************************************************
        'se sono centralizzato salvo il n50med nella FASE 
        ' CALCOLO legge90
        '***************************************************************************
        If Edificio.CENTRALIZZATO_Riscaldamento Then

            ' When no unit reported a test, the sum is reset to zero instead of being divided by a
            ' zero volume.
            If totVolume = 0 Then
                N50Media = 0
            Else
                ' Rounded to one decimal: 1000 / 400 = 2.5 stays 2.5, while 1000 / 300 = 3.333…
                ' becomes 3.3.
                N50Media = System.Math.Round(N50Media / totVolume, 1)
            End If


            '***************************************************************************
            'lettura valori sistema centralizzato
            '***************************************************************************
            'operazione necessaria perchè non richiamo la funzione generale 
            Edificio.out_Certificazione_2013.SalvaXML()

            ' The same save-then-load pattern as for each unit, now keyed on the building GUID,
            ' for the centralized system as a whole.
            outCertificazione = New Archivi.clCertificazione_OUTPUT("", folderTemp, Edificio.GUID, False, False, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, E_COSA_CALCOLO.immobile_ambiente, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
            ' Loading follows the building's SalvaXML just above.
            outCertificazione.CaricaDaXML()

            ' The building-level Qp values come from Edificio.out_Certificazione_2013, not from
            ' the units.
            outCertificazione.Qp_H_nren_TRENTO = Edificio.out_Certificazione_2013.Qp_H_nren
            outCertificazione.Qp_W_nren_TRENTO = Edificio.out_Certificazione_2013.Qp_W_nren
            ' These copies, like the per-unit ones, must come before the Trento certification is
            ' built.
            outCertificazione.Qp_V_nren_TRENTO = Edificio.out_Certificazione_2013.Qp_V_nren
            ' Builds the building-level Trento certification from the loaded output.
            outCertificazione.Certificazione_Legge90_TRENTO = New clCertificazione_Immagini_Legge90_Trento(outCertificazione)
            ' The test flag is derived as N50Media > 0, so a building whose units report no test
            ' is certified as untested, with n50 = 0.
            outCertificazione.Certificazione_Legge90_TRENTO.Certificazione(progettoCorrente.AnnoCostruzione, N50Media > 0, N50Media)
            ' Saved so the building's Trento certification is stored alongside the per-unit ones.
            outCertificazione.SalvaXML()

        End If

        ' The reference is released; nothing below reads it.
        outCertificazione = Nothing

        ' The message box appears only when at least one unit produced a warning.
        If Not (Errore = "") Then


            ' Shown after every unit and the building have been saved, so closing the box does not
            ' interrupt the calculation.
            MsgBox(Errore, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)

        End If

        ' Same capped progress step and refresh logic as in the Torino method, with the status
        ' text taken from resources.
        If (MostraStato = True) Then
            If (progressBar.value < progressBar.maximum) Then
                progressBar.value += 1
            End If
            If Not (TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar) Then
                progressBar.refresh()
            End If
            If Not ((TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar) Or (TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX)) Then
                progressBar.Parent.Refresh()
            End If

            ' The label is updated only when it exists.
            If (lblStato IsNot Nothing) Then lblStato.Text = My.Resources.Salvataggio_valori_relativi_al
            If (lblStato IsNot Nothing) Then lblStato.Refresh()
        End If

    End Sub

    '*** ATTENZIONE : richiamato nel calcolo Termoautonoma
    '//////////////////////////////////////////////////////////////////////////////////////////
    'Ettari di bosco
    '   Equivalent Hectares of Coniferous Forest Required to Store Carbon Dioxide Assimilated by a Given Home for a calendar year (ha/y)
    '
    'ATTENZIONE: per ora si usa il volume Lordo come richiesto nella riga 200 del vecchio Termoanalisi
    '//////////////////////////////////////////////////////////////////////////////////////////
    Public Sub Epix5_CO2_EttariBosco(ByRef outCertificazione As Archivi.clCertificazione_OUTPUT, Optional ByVal nomeUI_Termoautonoma As String = "")
        ' Errors such as a failed trace-file open are skipped, so the CO2 values are still
        ' assigned.
        On Error Resume Next

        '2016 formula
        ''OLD (CO2H[kg]/0,6)/365 se divido per la superifci: (CO2H[kg]/(0,6*100))/365 [per superfici]
        ''se divido m^3 (CO2H[kg]/(0,6*330))/365 [per volume]
        ''
        ''1 albero assorbe circa 0,6[kg/day] => 1'[tree]=0.6/365 CO2 [kg/year] = 0.001643836 CO2 [kg/year]
        ''=> 300 trees = 1 EttariBosco = 0.493150685 CO2 [kg/year]
        ''
        ''Se divido per la superifci: costante = 0.493150685 * 100 mq/ettari = 49.3150685 [mq/eettari][kg/y][m2][ha]    [KgCO2/Ha m²]
        ''Se divido per il volume:    costante = 0.493150685 * 330 m2/ettari = 162.8397706 [mc/eettari][kg/y][m2][ha]   [KgCO2/Ha m³]
        '
        'CO2eq= 49.3150685 * SNetta_H
        'TT= CO2eq/(165-14.3*LN(CO2eq) (non classi F e G)
        'OLD TT= CO2eq/(123-14.3*LN(CO2eq) (classi F e G)
        'EttariBosco= TT / 49.3150685

        If (AbilitaTXT = True) Then
            ' The file-name suffix follows the same rule as in the Torino method: the unit name is
            ' appended only when one is passed.
            Dim NomeFile As String = CreaNomeTxt_2013("CO2_EttariBosco" & IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma), False)
            ' Opened for overwrite, replacing any trace from a previous run.
            swrScrivi = New System.IO.StreamWriter(NomeFile & ".txt", False)
        End If

        ' The absolute generator and electricity CO2 for each service are logged before they are
        ' divided.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_Generatori_H [KgCO2]: " & outCertificazione.CO2_Generatori_H_2014)
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_Generatori_W [KgCO2]: " & outCertificazione.CO2_Generatori_W_2014)
        ' Cooling lines are written only when the project has a cooling system; lighting,
        ' ventilation and transport follow the same pattern with their own flags.
        If (progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False) Then
            If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_Generatori_C [KgCO2]: " & outCertificazione.CO2_Generatori_C_2014)
        End If
        ' Blank separator between generator and electricity CO2.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("")
        ' Heating and hot water are always logged; the other services depend on their system
        ' flags.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_EnergiaElettrica_H [KgCO2]: " & outCertificazione.CO2_EnergiaElettrica_H_2014)
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_EnergiaElettrica_W [KgCO2]: " & outCertificazione.CO2_EnergiaElettrica_W_2014)

        ' Same cooling guard as for the generator line.
        If (progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False) Then
            If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_EnergiaElettrica_C [KgCO2]: " & outCertificazione.CO2_EnergiaElettrica_C_2014)
        End If
        ' Lighting has only an electricity contribution, so it has no generator line.
        If (progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False) Then
            If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_EnergiaElettrica_L [KgCO2]: " & outCertificazione.CO2_EnergiaElettrica_L_2014)
        End If
        ' Ventilation is also electricity only.
        If (progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False) Then
            If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_EnergiaElettrica_V [KgCO2]: " & outCertificazione.CO2_EnergiaElettrica_V_2014)
        End If
        ' Transport is also electricity only.
        If (progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False) Then
            If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_EnergiaElettrica_T [KgCO2]: " & outCertificazione.CO2_EnergiaElettrica_T_2014)
        End If
        ' Both divisors are logged, because the branch below uses one or the other.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("SNetta H: " & outCertificazione.SNetta_H)
        ' VLordo_H is also the second argument to the forest-hectare calculation, whichever
        ' divisor the branch uses.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("VLordo H: " & outCertificazione.VLordo_H)
        ' Blank separator before the per-unit-of-measure values.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("")

        ' The unit text used by the log lines; it is set in each branch.
        Dim TextSuffisso As String = ""
        ' Starts as the net area and is switched to the gross volume in the volume branch, so the
        ' absolute totals logged later always undo the division that was actually used.
        Dim DivisoreCO2 As Double = outCertificazione.SNetta_H
        ' The per-area or per-volume choice depends on the project setting for the current
        ' CosaCalcolo.
        If (progettoCorrente.CO2_calcolata_diviso_SUPERFICIE_NETTA(CosaCalcolo) = True) Then

            ' Per-area values are labelled KgCO2/m².
            TextSuffisso = "KgCO2/m²"
            'CO2 diviso superficie netta
            outCertificazione.CO2_H = (outCertificazione.CO2_Generatori_H_2014 + outCertificazione.CO2_EnergiaElettrica_H_2014) / outCertificazione.SNetta_H

            ' Each service sums its generator and electricity CO2 before dividing: 1500 + 500 kg
            ' over SNetta_H = 100 gives 20 KgCO2/m².
            outCertificazione.CO2_W = (outCertificazione.CO2_Generatori_W_2014 + outCertificazione.CO2_EnergiaElettrica_W_2014) / outCertificazione.SNetta_H

            ' Services without a system are not assigned here, so their CO2 fields keep whatever
            ' value outCertificazione already had.
            If (progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False) Then
                outCertificazione.CO2_C = (outCertificazione.CO2_Generatori_C_2014 + outCertificazione.CO2_EnergiaElettrica_C_2014) / outCertificazione.SNetta_H
            End If

            ' Lighting uses its electricity CO2 only.
            If (progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False) Then
                outCertificazione.CO2_L = outCertificazione.CO2_EnergiaElettrica_L_2014 / outCertificazione.SNetta_H
            End If

            ' Ventilation uses its electricity CO2 only.
            If (progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False) Then
                outCertificazione.CO2_V = outCertificazione.CO2_EnergiaElettrica_V_2014 / outCertificazione.SNetta_H
            End If

            ' Transport uses its electricity CO2 only.
            If (progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False) Then
                outCertificazione.CO2_T = outCertificazione.CO2_EnergiaElettrica_T_2014 / outCertificazione.SNetta_H
            End If


        Else
            ' Per-volume values are labelled KgCO2/m³.
            TextSuffisso = "KgCO2/m³"
            ' The divisor switch must stay in step with the divisions below; otherwise the
            ' absolute totals in the log would be wrong.
            DivisoreCO2 = outCertificazione.VLordo_H
            'CO2 diviso volume lordo
            outCertificazione.CO2_H = (outCertificazione.CO2_Generatori_H_2014 + outCertificazione.CO2_EnergiaElettrica_H_2014) / outCertificazione.VLordo_H

            ' Same formula as the area branch, but divided by VLordo_H.
            outCertificazione.CO2_W = (outCertificazione.CO2_Generatori_W_2014 + outCertificazione.CO2_EnergiaElettrica_W_2014) / outCertificazione.VLordo_H

            ' The service guards mirror the area branch exactly.
            If (progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False) Then
                outCertificazione.CO2_C = (outCertificazione.CO2_Generatori_C_2014 + outCertificazione.CO2_EnergiaElettrica_C_2014) / outCertificazione.VLordo_H
            End If

            ' Lighting, electricity CO2 only.
            If (progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False) Then
                outCertificazione.CO2_L = outCertificazione.CO2_EnergiaElettrica_L_2014 / outCertificazione.VLordo_H
            End If

            ' Ventilation, electricity CO2 only.
            If (progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False) Then
                outCertificazione.CO2_V = outCertificazione.CO2_EnergiaElettrica_V_2014 / outCertificazione.VLordo_H
            End If

            ' Transport, electricity CO2 only.
            If (progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False) Then
                outCertificazione.CO2_T = outCertificazione.CO2_EnergiaElettrica_T_2014 / outCertificazione.VLordo_H
            End If

        End If

        'DICEMBRE 2018
        '*********************************************************************************************************************************
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_H [" & TextSuffisso & "]: " & outCertificazione.CO2_H)
        ' The log lines use the same guards as the assignments, so services without a system are
        ' not written.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_W [" & TextSuffisso & "]: " & outCertificazione.CO2_W)

        ' Cooling is logged only when a cooling system exists.
        If (progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False) Then
            If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_C [" & TextSuffisso & "]: " & outCertificazione.CO2_C)
        End If

        ' Lighting is logged only when a lighting system exists.
        If (progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False) Then
            If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_L [" & TextSuffisso & "]: " & outCertificazione.CO2_L)
        End If


        ' Ventilation is logged only when a ventilation system exists.
        If (progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False) Then
            If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_V [" & TextSuffisso & "]: " & outCertificazione.CO2_V)
        End If

        ' Transport is logged only when a transport system exists.
        If (progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False) Then
            If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_T [" & TextSuffisso & "]: " & outCertificazione.CO2_T)
        End If
        '*********************************************************************************************************************************

        If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_H_nr [" & TextSuffisso.Substring(0, TextSuffisso.Length - 3) & "]: " & outCertificazione.CO2_H * DivisoreCO2)
        ' Substring drops the last three characters: "KgCO2/m²" (8 characters) keeps 5, leaving
        ' "KgCO2". Multiplying by DivisoreCO2 brings back the absolute amount, e.g. 20 * 100 =
        ' 2000.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_W_nr [" & TextSuffisso.Substring(0, TextSuffisso.Length - 3) & "]: " & outCertificazione.CO2_W * DivisoreCO2)

        ' Absolute cooling CO2 is logged only when cooling exists.
        If (progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False) Then
            If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_C_nr [" & TextSuffisso.Substring(0, TextSuffisso.Length - 3) & "]: " & outCertificazione.CO2_C * DivisoreCO2)
        End If

        ' Same guard for lighting.
        If (progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False) Then
            If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_L_nr [" & TextSuffisso.Substring(0, TextSuffisso.Length - 3) & "]: " & outCertificazione.CO2_L * DivisoreCO2)
        End If
        ' Same guard for ventilation.
        If (progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False) Then
            If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_V_nr [" & TextSuffisso.Substring(0, TextSuffisso.Length - 3) & "]: " & outCertificazione.CO2_V * DivisoreCO2)
        End If
        ' Same guard for transport.
        If (progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False) Then
            If (AbilitaTXT = True) Then swrScrivi.WriteLine("CO2_T_nr [" & TextSuffisso.Substring(0, TextSuffisso.Length - 3) & "]: " & outCertificazione.CO2_T * DivisoreCO2)
        End If

        ' CO2_gl is not assigned in this method, so it is read as already set on
        ' outCertificazione; the gross volume is passed whether the area or the volume branch ran.
        outCertificazione.EttariBosco = Epix5_Calcola_EttariBosco(outCertificazione.CO2_gl, outCertificazione.VLordo_H)
        ' The hectare value is logged after it is assigned.
        If (AbilitaTXT = True) Then swrScrivi.WriteLine("EttariBosco: " & outCertificazione.EttariBosco)

        ' The writer is closed under the same flag that opened it.
        If (AbilitaTXT = True) Then swrScrivi.Close() 'chiudo file di log

        'Non scrivo nulla qui. lo faccio in Epix5_Verifica_Legge10_Leggera_Plurimo()

        '**** ATTENZIONE - NON RICHIAMARE MESSAGGI

        If (MostraStato = True) Then
            ' Capped progress step; the refresh rules match the other methods.
            If (progressBar.value < progressBar.maximum) Then
                progressBar.value += 1
            End If
            If Not (TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar) Then
                progressBar.refresh()
            End If
            If Not ((TypeOf progressBar Is System.Windows.Forms.ToolStripProgressBar) Or (TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX)) Then
                progressBar.Parent.Refresh()
            End If

            ' The status label is updated only when it exists.
            If (lblStato IsNot Nothing) Then lblStato.Text = My.Resources.Calcolo_CO2_ettari_di_bosco
            If (lblStato IsNot Nothing) Then lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Disposes the two cached images and clears the references, so a second call skips them
    ''' instead of disposing them twice.
    ''' </summary>
    Public Sub DistruggiImmagini()
        ' Errors during Dispose are skipped, so the second image is still released if the first
        ' fails.
        On Error Resume Next
        If Not (pImgPrestazioneGlobale Is Nothing) Then
            ' Dispose frees the image's unmanaged resources right away instead of waiting for
            ' garbage collection.
            pImgPrestazioneGlobale.Dispose()
            ' Setting the field to Nothing makes the Is Nothing check above skip it on later
            ' calls.
            pImgPrestazioneGlobale = Nothing
        End If
        If Not (pImgConsumi Is Nothing) Then
            ' Same dispose-and-clear step for the second image.
            pImgConsumi.Dispose()
            ' Cleared so a later call does not dispose it again.
            pImgConsumi = Nothing
        End If

    End Sub


End Class
