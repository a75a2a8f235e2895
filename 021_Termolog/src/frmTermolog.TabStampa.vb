Imports TERMOLOG_WS.LIBRERIA
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ClGlobal
Imports TXTextControl
Imports DevComponents.DotNetBar
Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Threading

Imports System.Data.OleDb
Imports DevComponents.DotNetBar.Controls
Imports RensaTra
Imports TERMOLOG_WS.Datigenerali

Imports TERMOLOG.Weather_Data
Imports TERMOLOG.Archivi.frmTabella_editRiga
Imports System.Globalization.CultureInfo

Imports TERMOLOG.ArchiviUI.ctrStampaUnicoFile

Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.ArchiviUI.frmWizardCICpassaggi
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi.TERMOLOG_ambiente
Imports TERMOLOG.Archivi.ClassGestioneGruppo
Imports TERMOLOG.Computi
Imports TERMOLOG.ArchiviUI
Imports System.Globalization.NumberFormatInfo
Imports TERMOLOG.Computi.Computi_Progetto
Imports System.Windows
Imports TERMOLOG.Archivi.TMP_superficieTrasparente
Imports Syncfusion.Grid.Windows
Imports TERMOLOG.Solare
Imports TERMOLOG.Archivi.DLGs
Imports System.Data.SqlClient
Imports TERMOLOG.Archivi.Tabella_Normativa_db


Imports TERMOLOG.Archivi.DderCES_WS
Imports TERMOLOG.Archivi.CENED_WS
Imports TERMOLOG.Archivi.ClGlobal.prog.SuperBonus_MD63_2020
Imports TERMOLOG.ArchiviUI.ctrHOME_Conferma
Imports TERMOLOG.ArchiviUI.frmTipoCER
Imports TERMOLOG.ArchiviUI.frmWizardAPEpuntiNuovo

Imports TERMOLOG.Weather_Data.Comune_TerminiUtili

Imports TERMOLOG.Archivi.Tabella_TipoLocale
Imports TERMOLOG.Archivi.ClGlobal.TabGeneraleTableAdapters
Imports TERMOLOG.Archivi.ClGlobal.prog.TERMOLOG_reffonte_scuoleTableAdapters

Imports TERMOLOG.ArchiviUI.CtrHOME_Impianto_canali
Imports TERMOLOG.Archivi.ShadeGeberit
Imports TERMOLOG.ArchiviUI.CtrHOME_altro_Scambiatore
Imports TERMOLOG.Archivi.Caratterizzazione_Tubazione

Imports TERMOLOG.ArchiviUI.ctrHOME_TerreniSuoloZeroTemp
Imports TERMOLOG.Archivi.Edificio_ComprensorioEdifici
Imports TERMOLOG.Archivi.Tabella_MasterTemplate

Imports Syncfusion.XlsIO
Imports Syncfusion.XlsIO.FormatConditions

Imports TERMOLOG.Archivi.norma_exCdQ37
Imports TERMOLOG.Archivi.Tabella_FINESTREdoveImportIndex

Imports TERMOLOG.ArchiviUI.ctrwizardCENED20
Imports TERMOLOG.ArchiviUI.ctrRegioneContoTermico
Imports TERMOLOG.Archivi.EdificioChillerCES

Imports TERMOLOG.ArchiviUI.CoinvoltiScambiatoreCalore
Imports TERMOLOG.Archivi.cicAppoggio
Imports TERMOLOG.Archivi.CogenerazioneDatiClass
Imports TERMOLOG.Archivi.notificaEventi
Imports TERMOLOG.Archivi.PannelloSolareContoTermico
Imports Syncfusion.Diagram.Windows
Imports Syncfusion.Diagram
Imports TERMOLOG.Archivi.GestioneMessaggiCICWS

Imports TERMOLOG.Archivi.TERMOLOG_zona
Imports TERMOLOG.Archivi.Tabella_EdifCompEdif_Con
Imports TERMOLOG.Archivi.PulsanteInCella
Imports Syncfusion.Grid
Imports TERMOLOG.Archivi.utility.ric
Imports TERMOLOG.Archivi.ClGlobal.prog.SuperBonus_MD63_2020.computoData

Imports TERMOLOG.ArchiviUI.UtilityGrid
Imports TERMOLOG.ArchiviUI.CtlCercoStruttura
Imports TERMOLOG.pdfTabula
Imports DevComponents.Editors.ColorPicker

Imports TERMOLOG.Archivi.Tabella_Consumi_Puntuali_db
Imports TERMOLOG.ArchiviUI.UtilityWizardSAN
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    'stampare TAB Stampa
    Private Sub newTabStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewTABStampa.Click
        On Error Resume Next

        If cambioTABchiamato Then
            cambioTABchiamato = False
            Exit Sub
        End If

        If Not RegistraAutomatico_CambiataTAB() Then
            Exit Sub
        End If

        If Not IsNothing(BackgroundWorkerAggiornamentoTemplates) And aggiornatiTemplates = False Then

            BackgroundWorkerAggiornamentoTemplates.RunWorkerAsync()
            aggiornatiTemplates = True

        End If

        SpegniPagine() 'SOLO all'init
        help_NascondiPannelloADestra()

        help_SpostaPulsante(RibbonBarStampa_Last, TERMOLOG.Strumenti.frmFAQnew.E_COSA_ESPONGO.legge10_stampa)


        RibbonControl1.SelectedRibbonTabItem = NewTABStampa '3.06
        System.Windows.Forms.Application.DoEvents()
        RibbonControl1.Enabled = False

        If IsNothing(TERMOLOG.Archivi.ClGlobal.prog.Dizio_Uso_Opaca) OrElse TERMOLOG.Archivi.ClGlobal.prog.Dizio_Uso_Opaca.Count = 0 Then
            CtrDispersioni1.Uso_Calcola() 'prog 3.05
        End If

        RibbonBarStampa_RelazioneDiagnosiEnergetica.Visible = progettoCorrente.isDinamico OrElse progettoCorrente.isDiagnosiCONSIP
        If progettoCorrente.isDinamico Then
            InitButton(butStampa_RelazioneDiagnosiDin, butStampa_RelazioneDiagnosiDin.Text, My.Resources.Resources.stampa_L10, My.Resources.Resources.Stampa_la_diagnosi_dinamica, eImagePosition.Top)
        Else
            InitButton(butStampa_RelazioneDiagnosiDin, butStampa_RelazioneDiagnosiDin.Text, My.Resources.Resources.stampa_L10, My.Resources.Resources.Stampa_la_diagnosi, eImagePosition.Top)
        End If
        If Not progettoCorrente.SoloCERTIFICAZIONE Then
            RibbonBarStampa_StampeRelazionni.Visible = progettoCorrente.Permetto_Verifiche
            RibbonBarStampa_StampeACE.Visible = progettoCorrente.Permetto_Verifiche AndAlso Not prog.SoloBonusFiscali
            RibbonBarStampa_SingoleStrutture.Visible = True
            RibbonBarStampa_Schedulog.Visible = progettoCorrente.Permetto_Verifiche AndAlso Not prog.SoloBonusFiscali

        End If
        If progettoCorrente.SoloCERTIFICAZIONE Then
            RibbonBarStampa_StampeRelazionni.Visible = False
            RibbonBarStampa_StampeACE.Visible = Not progettoCorrente.isDinamico AndAlso Not prog.SoloBonusFiscali AndAlso Not progettoCorrente.isDiagnosiCONSIP 'Nessuna stampa ACE per consip
            RibbonBarStampa_SingoleStrutture.Visible = True
            RibbonBarStampa_Schedulog.Visible = False

            btnStampa_EsportaXML.Visible = Not progettoCorrente.SuperBonus

            btnStampa_EsportaXML.AutoExpandOnClick = progettoCorrente.IsLombardia
            Crea_ButtonMenu_APE_2023(btnStampa_EsportaXML)
            btnStampa_Esportare_CEER.Visible = progettoCorrente.IsLombardia AndAlso Not progettoCorrente.SuperBonus
            btnStampa_Esportare_CENED20.Visible = progettoCorrente.IsLombardia AndAlso Not progettoCorrente.SuperBonus
        End If
        RibbonBarStampa_Computi.Visible = prog.SuperBonusCertificatore OrElse prog.SoloBonusFiscali

        RibbonBarStampa_Superbonus.Visible = prog.SuperBonus

        butStampe_BonusFacciate.Visible = prog.annoDataDIA < 2023

        If prog.SuperBonus Then

            RibbonBarStampa_RelazioneDiagnosiEnergetica.Visible = False
            RibbonBarStampa_StampeRelazionni.Visible = False
            RibbonBarStampa_StampeACE.Visible = False
            RibbonBarStampa_SingoleStrutture.Visible = False
            RibbonBarStampa_Schedulog.Visible = True

            btnStampa_SuperBonus_SF.Visible = prog.SuperBonusCertificatore
            btnStampa_SuperBonus_XML_SF.Visible = prog.SuperBonusCertificatore

            butStampe_RelazioneScenario_Superbonus.Visible = prog.SuperBonusCertificatore

            butStampe_PraticheENEA_Superbonus.ShowSubItems = prog.SuperBonusCertificatore

            butStampe_Asseverazione_Superbonus.Visible = prog.SuperBonusCertificatore
            btnStampe_Modello_Superbonus.Visible = prog.SuperBonusCertificatore

            btnStampe_ModelloRelx_Superbonus.Visible = prog.SuperBonusProgettista
            btnStampe_Invernale_Superbonus.Visible = prog.SuperBonusProgettista AndAlso prog.HO_CalcoloProgetto_Invernale
            btnStampe_Estivo_Superbonus.Visible = prog.SuperBonusProgettista AndAlso prog.HO_CalcoloProgetto_Estivo


            'ECOBONUS

            butStampe_RelazioneScenario_Ecobonus.Visible = prog.SuperBonusCertificatore

            butStampe_PraticheENEA_Ecobonus.ShowSubItems = prog.SuperBonusCertificatore

            butStampe_Asseverazione_Ecobonus.Visible = prog.SuperBonusCertificatore
            btnStampe_Modello_Ecobonus.Visible = prog.SuperBonusCertificatore

            btnStampe_ModelloRelx_Ecobonus.Visible = prog.SuperBonusProgettista
            btnStampe_Invernale_Ecobonus.Visible = prog.SuperBonusProgettista AndAlso prog.HO_CalcoloProgetto_Invernale
            btnStampe_Estivo_Ecobonus.Visible = prog.SuperBonusProgettista AndAlso prog.HO_CalcoloProgetto_Estivo

            'BONUS FACCIATE

            butStampe_RelazioneScenario_Facciate.Visible = prog.SuperBonusCertificatore

            butStampe_Asseverazione_Facciate.Visible = prog.SuperBonusCertificatore
            btnStampe_Modello_Facciate.Visible = prog.SuperBonusCertificatore

            btnStampe_ModelloRelx_Facciate.Visible = prog.SuperBonusProgettista
            btnStampe_Invernale_Facciate.Visible = prog.SuperBonusProgettista AndAlso prog.HO_CalcoloProgetto_Invernale
            btnStampe_Estivo_Facciate.Visible = prog.SuperBonusProgettista AndAlso prog.HO_CalcoloProgetto_Estivo


        End If

        btnStampa_3D.Visible = progettoCorrente.isDinamico

        butStampe_PraticheENEA.Visible = prog.SoloBonusFiscali
        butStampe_Asseverazione.Visible = prog.SoloBonusFiscali

        butStampe_RelazioneScenario.Visible = prog.SoloBonusFiscali OrElse progettoCorrente.SuperBonusCertificatore
        butStampe_Adempimenti.Visible = prog.SoloBonusFiscali

        btnStampe_Modello.Visible = Not progettoCorrente.IsDinamicoOrario AndAlso Not progettoCorrente.isDiagnosiCONSIP
        butStampe_SchemiIdraulici.Visible = Not prog.SoloBonusFiscali


        butStampe_EsportaUCREdil.Visible = progettoCorrente.SuperBonus AndAlso progettoCorrente.Comune = "Milano"

        PanelWizardTop.Text = My.Resources.Resources.Stampa_una_relazione_o_un_cert
        Wizard_SistemaPulsanti(NewTABStampa) 'PER rivedere tutti i pulsanti del nastro che apparteggono alla pagina gestsicdpm11
        Wizard_AggiornaCheck()

        btnStampa_AttestatoCertificazione.Visible = Not progettoCorrente.SuperBonus
        btnStampa_AttestatoQualificazione.Visible = Not progettoCorrente.SuperBonus
        Crea_ButtonMenu_AQE_2014()

        Crea_ButtonMenu_APE_Annuncio_Immobiliare_2014_Legge90_1(btnStampa_AttestatoCertificazione)

        btnStampa_COMPENSI.Visible = False
        btnStampa_COMPENSI2.Visible = False

        If prog.SoloCERTIFICAZIONE Then
            If ctrHOME_datiGenerali1.chkAPE.Checked Then
                btnStampa_COMPENSI2.Visible = True
            End If
        Else
            If ctrHOME_datiGenerali1.chkLegge10.Checked Then
                btnStampa_COMPENSI.Visible = True
            End If
        End If

        creaButtonCompensiUI(btnStampa_COMPENSI)
        creaButtonCompensiUI(btnStampa_COMPENSI2)
        If pVersioneDEMO OrElse Programma.VersioneDEMO Then
            'DEMO: niente ricevute ne strutture, solo attestati
        Else
            Crea_ButtonMenu_StrutturePerStampa(butStampaStruttura)
            butStampaStruttura.Text = IIf(ClGlobal.prog.SoloBonusFiscali, "Stampe strutture", "Relazioni di dettaglio")

            RibbonBarStampa_SingoleStrutture.RecalcLayout()
        End If
        SistemaOrdineRibbonBar_Stampa()
        If RibbonBarStampa_StampeRelazionni.Visible Then
            RibbonBarStampa_StampeRelazionni.RecalcLayout()
        End If
        If RibbonBarStampa_Strumenti.Visible Then
            RibbonBarStampa_Strumenti.RecalcLayout()
        End If

        Controlli_Istanzia_STAMPA()
        ctrHOME_Stampa1.New_Load(FolderTemp, False, progettoCorrente.isDinamico)
        ctrHOME_Stampa1.Dock = DockStyle.Fill
        System.Windows.Forms.Application.DoEvents()
        RibbonBarStampa_StampeACE.Width = 800
        RibbonBarStampa_StampeACE.Update()
        RibbonBarStampa_StampeACE.RecalcLayout()

        ctrHOME_Stampa1.Location = New System.Drawing.Point(5, RibbonControl1.Height + PanelWizard_Top.Height + 1)
        ctrHOME_Stampa1.BringToFront()
        ctrHOME_Stampa1.Visible = True
        System.Windows.Forms.Application.DoEvents()
        RibbonBarStampa_SingoleStrutture.Update()
        SistemaSplitterDistance() 'come all'init
        RibbonControl1.Enabled = True

        RibbonBarStampa_StampeACE.RecalcLayout()
        RibbonBarStampa_SingoleStrutture.RecalcLayout()
        RibbonBarStampa_StampeACE.Update()
        RibbonBarStampa_SingoleStrutture.Update()


        ctrEdificio.ScomponiSubalterni()

        System.Windows.Forms.Application.DoEvents()

        If ctrHOME_Stampa1 Is Nothing OrElse ctrHOME_Stampa1.TextControl1 Is Nothing Then
            System.Diagnostics.Process.Start("https://www.vendor.example/faq.aspx?faq=1437")
            MsgBox("Attenzione, per poter procedere è necessario installare un componente. Salva il lavoro corrente, chiudi TERMOLOG e segui le istruzioni di installazione", vbInformation, My.Resources.attendere)
        End If
    End Sub
    Private Sub aggiornaTemplatesSeNecessario()
        Try
            Dim nomeFileRemoto As String = IO.Path.Combine(Programma.Folder_Templates(), "versione_templates.txt")
            If IO.File.Exists(nomeFileRemoto) Then
                IO.File.Delete(nomeFileRemoto)
            End If
            My.Computer.Network.DownloadFile("https://updates.vendor.example/autoupdate/epix15/versione_templates.txt", nomeFileRemoto)

            Dim nomeFileLocale As String = IO.Path.Combine(Programma.Folder_Templates(), "versione_templates_locale.txt")
            If Not IO.File.Exists(nomeFileRemoto) Then
                Console.WriteLine("Il file versione_templates.txt non è stato trovato, impossibile verificare la presenza di un aggiornamento templates...")
                Exit Sub
            End If
            Dim versioneRemota As Integer = Val(My.Computer.FileSystem.ReadAllText(nomeFileRemoto).Trim)
            Dim versioneLocale As Integer = -1
            If Not IO.File.Exists(nomeFileLocale) Then
                Console.WriteLine("Il file versione_templates_locale.txt non è stato trovato, presunto set ti templates non aggionato, proseguo con l'aggiornamento")
            Else
                versioneLocale = Val(My.Computer.FileSystem.ReadAllText(nomeFileLocale).Trim)
            End If

            If versioneRemota > versioneLocale Then
                Console.WriteLine("Trovata nuova versione templates, aggiornamento necessario")
                Dim nomeZip As String = IO.Path.Combine(System.IO.Path.GetTempPath, "aggiornamentoTemplates.zip")
                If File.Exists(nomeZip) Then File.Delete(nomeZip)
                My.Computer.Network.DownloadFile("https://updates.vendor.example/autoupdate/epix15/aggiornamentoTemplates.zip", nomeZip)
                If IO.File.Exists(nomeZip) Then
                    Console.WriteLine("zip aggiornamento templates scaricato, lo scompatto")
                    Strumenti.Zip.Decomprimi(Programma.Folder_Templates(), ".zip", nomeZip, True, False, Nothing)
                    Console.WriteLine("aggiornamento templates effettuato con successo")
                    IO.File.Copy(nomeFileRemoto, nomeFileLocale, True)
                Else
                    Console.WriteLine("Errore nel download dello zip di aggiornamento templates")
                End If
            Else
                Console.WriteLine("Aggiornamento non necessario - VersioneLocale: " & versioneLocale & " Versione remota: " & versioneRemota)
            End If


        Catch ex As Exception
            Console.WriteLine("Errore nell'aggiornamento dei templates: " & ex.Message)
        End Try
    End Sub
    Private Sub aggiornaFogliCICSeNecessario()
        Try
            Dim nomeFileRemoto As String = IO.Path.Combine(Programma.Folder_Templates(), "versione_foglicic.txt")
            If IO.File.Exists(nomeFileRemoto) Then
                IO.File.Delete(nomeFileRemoto)
            End If
            My.Computer.Network.DownloadFile("https://updates.vendor.example/autoupdate/epix15/versione_foglicic.txt", nomeFileRemoto)

            Dim nomeFileLocale As String = IO.Path.Combine(Programma.Folder_Templates(), "versione_foglicic_locale.txt")
            If Not IO.File.Exists(nomeFileRemoto) Then
                Console.WriteLine("Il file versione_foglicic.txt non è stato trovato, impossibile verificare la presenza di un aggiornamento fogli cic...")
                Exit Sub
            End If
            Dim versioneRemota As Integer = Val(My.Computer.FileSystem.ReadAllText(nomeFileRemoto).Trim)
            Dim versioneLocale As Integer = -1
            If Not IO.File.Exists(nomeFileLocale) Then
                Console.WriteLine("Il file versione_foglicic_locale.txt non è stato trovato, presunto set di fogli cic non aggionato, proseguo con l'aggiornamento")
            Else
                versioneLocale = Val(My.Computer.FileSystem.ReadAllText(nomeFileLocale).Trim)
            End If

            If versioneRemota > versioneLocale Then
                Console.WriteLine("Trovata nuova versione fogli cic, aggiornamento necessario")
                Dim nomeZip As String = IO.Path.Combine(System.IO.Path.GetTempPath, "wizardComputi.zip")
                If File.Exists(nomeZip) Then File.Delete(nomeZip)
                My.Computer.Network.DownloadFile("https://updates.vendor.example/autoupdate/epix15/wizardComputi.zip", nomeZip)
                If IO.File.Exists(nomeZip) Then
                    Console.WriteLine("zip aggiornamento fogli cic scaricato, lo scompatto")
                    Strumenti.Zip.Decomprimi(IO.Path.Combine(Programma.Folder_INI(), "wizardComputi"), ".zip", nomeZip, True, False, Nothing)
                    Console.WriteLine("aggiornamento fogli cic effettuato con successo")
                    IO.File.Copy(nomeFileRemoto, nomeFileLocale, True)
                Else
                    Console.WriteLine("Errore nel download dello zip di aggiornamento fogli cic")
                End If
            Else
                Console.WriteLine("Aggiornamento non necessario - VersioneLocale: " & versioneLocale & " Versione remota: " & versioneRemota)
            End If


        Catch ex As Exception
            Console.WriteLine("Errore nell'aggiornamento dei fogli cic: " & ex.Message)
        End Try
    End Sub
    Private Sub sistemaOrdineRibbonBar_confronta()
        On Error Resume Next
        RibbonBarConfronta_Nuovo.Left = 0
        With RibbonBarConfronta_Nuovo
            RibbonBarConfronta_Scenari.Left = .Left + .Width
        End With
        With RibbonBarConfronta_Scenari
            RibbonBarConfronta_Calcolo.Left = .Left + .Width
        End With
        With RibbonBarConfronta_Calcolo
            RibbonBarConfronta_Strumenti.Left = .Left + .Width
        End With
        Dim barraPrecedente As RibbonBar = RibbonBarConfronta_Strumenti
        If RibbonBarConfronta_Sismabonus.Visible Then
            RibbonBarConfronta_Sismabonus.Left = barraPrecedente.Left + barraPrecedente.Width
            barraPrecedente = RibbonBarConfronta_Sismabonus
        End If
        RibbonBarConfronta_Last.Left = barraPrecedente.Left + barraPrecedente.Width

        RibbonBarConfronta_Last.Width = RibbonPanelConfronta.Width - RibbonBarConfronta_Nuovo.Width - RibbonBarConfronta_Scenari.Width - RibbonBarConfronta_Calcolo.Width - RibbonBarConfronta_Strumenti.Width
        If RibbonBarConfronta_Sismabonus.Visible Then
            With RibbonBarConfronta_Last
                .Width = .Width - RibbonBarConfronta_Sismabonus.Width
            End With
        End If

    End Sub
    Private Sub SistemaSplitterDistance()
        On Error Resume Next
        If TABAttuale Is Nothing Then
            Exit Sub
        End If

        Dim misuraSplitter As Single
        If TABAttuale Is newTabStrutture Then
            misuraSplitter = CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.PanelArchivioWidth
        ElseIf TABAttuale Is newTabInvolucro Then
            misuraSplitter = CtrDispersioni1.SplitContainerMain.SplitterDistance
        ElseIf TABAttuale Is newTabZone Then
            misuraSplitter = CtrHOME_Zone1.CtrLeZone1.SplitContainerPrincipale.SplitterDistance
        ElseIf TABAttuale Is NewTABImpianti Then
            misuraSplitter = CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.SplitContainerPrincipale.SplitterDistance
        Else
            If misuraSplitter <= 200 Then
                If Width > 1280 Then
                    misuraSplitter = 465
                Else
                    misuraSplitter = 250
                End If
            End If
            If CtrHOME_DatiGenerali_Strutture1 IsNot Nothing AndAlso CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.PanelArchivioWidth = 21 Then
                CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.PanelArchivioWidth = misuraSplitter
            End If
            If CtrDispersioni1.SplitContainerMain.SplitterDistance = 25 Then
                CtrDispersioni1.SplitContainerMain.SplitterDistance = misuraSplitter
            End If

            If CtrHOME_ImpiantoH IsNot Nothing AndAlso CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.SplitContainerPrincipale.SplitterDistance = 25 Then
                CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.SplitContainerPrincipale.SplitterDistance = misuraSplitter
            End If
            If CtrHOME_ImpiantoC1 IsNot Nothing AndAlso CtrHOME_ImpiantoC1.CtrLeZone1.SplitContainerPrincipale.SplitterDistance = 25 Then
                CtrHOME_ImpiantoC1.CtrLeZone1.SplitContainerPrincipale.SplitterDistance = misuraSplitter
            End If
            If CtrHOME_ACS1 IsNot Nothing AndAlso CtrHOME_ACS1.CtrLeZone_Servizio_W1.SplitContainer3.SplitterDistance = 25 Then
                CtrHOME_ACS1.CtrLeZone_Servizio_W1.SplitContainer3.SplitterDistance = misuraSplitter
            End If
            If CtrHOME_Centrali1 IsNot Nothing AndAlso CtrHOME_Centrali1.CtrLeZone1.SplitContainerMain.SplitterDistance = 25 Then
                CtrHOME_Centrali1.CtrLeZone1.SplitContainerMain.SplitterDistance = misuraSplitter
            End If
            If CtrHOME_Zone1.CtrLeZone1.SplitContainerPrincipale.SplitterDistance = 25 Then
                CtrHOME_Zone1.CtrLeZone1.SplitContainerPrincipale.SplitterDistance = misuraSplitter
            End If
            Return
        End If

        If misuraSplitter <= 200 Then
            If Width > 1280 Then
                misuraSplitter = 465
            Else
                misuraSplitter = 250
            End If

        End If

        If CtrHOME_DatiGenerali_Strutture1 IsNot Nothing Then
            CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.PanelArchivioWidth = misuraSplitter
        End If
        CtrDispersioni1.SplitContainerMain.SplitterDistance = misuraSplitter

        If CtrHOME_ImpiantoH IsNot Nothing Then
            CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.SplitContainerPrincipale.SplitterDistance = misuraSplitter
        End If
        If CtrHOME_ACS1 IsNot Nothing Then
            CtrHOME_ACS1.CtrLeZone_Servizio_W1.SplitContainer3.SplitterDistance = misuraSplitter
        End If
        If CtrHOME_ImpiantoC1 IsNot Nothing Then
            CtrHOME_ImpiantoC1.CtrLeZone1.SplitContainerPrincipale.SplitterDistance = misuraSplitter
        End If
        CtrHOME_Zone1.CtrLeZone1.SplitContainerPrincipale.SplitterDistance = misuraSplitter
    End Sub
    ''' <summary>
    ''' Nel caso questo metodo venga chiamato non in modalità single thread, setta attesa come cursore
    ''' </summary>
    Public Sub DISPERSIONI_EliminaZonaNONDaTabella(ByVal IDzona As Integer, ByVal nomeZonaNon As String)
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        DISPERSIONI_EliminaZonaNONDaTabella(CtrDispersioni1, IDzona, nomeZonaNon)
        Me.Cursor = Cursors.Default
    End Sub
    Public Shared Sub DISPERSIONI_EliminaZonaNONDaTabella(oggettoDispersioni As ctrDispersioni, ByVal IDzona As Integer, ByVal nomeZonaNon As String)
        On Error Resume Next
        oggettoDispersioni.EliminaZonaNon_ContemplaVERSO(IDzona, nomeZonaNon)
        oggettoDispersioni.TabellaDispersioni_Salva(False)

    End Sub

    ''' <summary>
    ''' Nel caso questo metodo venga chiamato non in modalità single thread, setta attesa come cursore
    ''' </summary>
    Public Sub DISPERSIONI_EliminaLocaleDaTabella(IDzona As Integer, IDlocale As Integer)
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        DISPERSIONI_EliminaLocaleDaTabella(CtrDispersioni1, IDzona, IDlocale)
        Me.Cursor = Cursors.Default
    End Sub

End Class
