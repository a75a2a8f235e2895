' Wires the main form's Superbonus commands: XML export, conversion of a Superbonus relation into
' a certifier (CerX) file or a Legge10 project, the Legge10 print and results tables, and the
' checks that calculations and verifications exist before printing. For certificatore projects,
' the XML export, Legge10 print and results-table methods load the scenarios from the temp folder
' and find the one whose GUID is SuperBonus_GUID_Scenario. They apply it with ScenarioDaApplicare,
' run a modal dialog and then call RipristinaSDF, so the building data goes back to its
' pre-intervention state. Decreto and MotivoRilascio are overwritten around modal dialogs and
' restored after they close. The conversions save the relation, point PathRelXCorrente at a new
' file, save there, start the target module with that file and then reopen the original relation.
#Region "Imports"

Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevComponents.DotNetBar
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi
Imports TERMOLOG.BonusFiscali.BonusPannelli
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Abilitazione
Imports TERMOLOG.Strumenti.AbilitazioneCache
Imports TERMOLOG.Strumenti.Moduli

#End Region

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "SuperBonus Esporta XML e stampa risultati"
    ''' <summary>
    ''' Forces the Legge90 decree and a release reason only while the export dialog is open. On
    ''' Error Resume Next makes a failing step continue at the next statement, so both values are
    ''' still restored at 31-32 after an error in the dialog.
    ''' </summary>
    Private Sub SuperBonus_EsportaXML_SF(Optional salta As Boolean = False)
        On Error Resume Next
        If Not Abilitazione.AbilitatoSuperBonus(True) Then Exit Sub
        Dim oldDecreto As Integer = progettoCorrente.Decreto
        progettoCorrente.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
        Dim oldMotivoR As Integer = progettoCorrente.MotivoRilascio ' In Superbonus non controllo motivo rilascio
        ' With SuperBonusProgettista set, the Superbonus 110 reason is used; otherwise the value
        ' of nrUIRisultati is used. IIf evaluates both arguments and returns Object, which is
        ' converted to the property's type.
        progettoCorrente.MotivoRilascio = IIf(progettoCorrente.SuperBonusProgettista, clProgetto.E_MOTIVAZIONE_RILASCIO.SUPERBONUS_110_Articolo119_DecretoRilancio_mod, nrUIRisultati)
        ' The caller's salta flag is passed as the dialog's second constructor argument.
        Using frm As New frmAPE2015_EsportaXML(True, salta)
            frm.ShowDialog()
        End Using
        progettoCorrente.Decreto = oldDecreto
        progettoCorrente.MotivoRilascio = oldMotivoR ' In Superbonus non controllo motivo rilascio
    End Sub
    ''' <summary>
    ''' Exports the XML for a single intervention. Progettista projects are delegated entirely to
    ''' SuperBonus_EsportaXML_SF. For certificatore projects, the chosen scenario is applied to the
    ''' building before export and undone afterwards.
    ''' </summary>
    Private Sub SuperBonus_EsportaXML_IN()
        On Error Resume Next
        If Not Abilitazione.AbilitatoSuperBonus(True) Then Exit Sub ' se non abilitato esco
        If ClGlobal.prog.SuperBonusProgettista Then
            SuperBonus_EsportaXML_SF()
            Exit Sub
        End If

        ' Singolo Intervento
        Dim sdf As Archivi.Certificazione.ScenarioDaApplicare = Nothing
        ' Only certificatore projects load scenarios; for others sdf stays Nothing and the
        ' building is exported unchanged.
        If progettoCorrente.SuperBonusCertificatore Then
            Dim scenari As New Archivi.Certificazione.Scenari(pEdificio.GUID, ClGlobal.folderTemp)
            scenari.Carica(True, "")
            ' Nothing means no scenario carries the stored GUID. The method then exits before any
            ' project value has been changed, so there is nothing to restore.
            Dim sce As Archivi.Certificazione.Scenario = scenari.Find(ClGlobal.prog.SuperBonus_GUID_Scenario)
            If sce Is Nothing Then
                MsgBox("Nessun intervento selezionato per il SuperBonus", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Sub
            End If
            ' A PROGETTO scenario is exported from its linked project file instead, so nothing is
            ' applied here.
            If sce.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO Then
                MsgBox("Puoi esportare il file XML direttamente dal progetto avanzato. Torna nel file di progetto collegato, accedi al menù stampa ed esporta il file XML", MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If
            sdf = New Archivi.Certificazione.ScenarioDaApplicare(sce, pEdificio.GUID)
            ' Changes the building data to the post-intervention state; it must be paired with
            ' RipristinaSDF at 74.
            sdf.ApplicaScenario()
        End If

        Dim oldDecreto As Integer = progettoCorrente.Decreto
        progettoCorrente.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX

        Dim oldMotivoR As Integer = progettoCorrente.MotivoRilascio
        ' Unlike the _SF variant, the release reason here is always the Superbonus one, whatever
        ' the project role.
        progettoCorrente.MotivoRilascio = clProgetto.E_MOTIVAZIONE_RILASCIO.SUPERBONUS_110_Articolo119_DecretoRilancio_mod
        Using frm As New frmAPE2015_EsportaXML(True, False)
            ' Makes the dialog work on the selected improved scenario rather than on the current
            ' state.
            frm.ScenarioMigliorato = True
            frm.GuidScenario = ClGlobal.prog.SuperBonus_GUID_Scenario
            frm.ShowDialog()
        End Using
        progettoCorrente.Decreto = oldDecreto
        progettoCorrente.MotivoRilascio = oldMotivoR

        ' Tests the same flag as at 44, so on this path sdf is the object created at 56.
        If progettoCorrente.SuperBonusCertificatore Then
            sdf.RipristinaSDF()
        End If
    End Sub

    ''' <summary>
    ''' The Boolean result of the conversion is not used by the button.
    ''' </summary>
    Private Sub btnStampa_Superbonus_CreaAPE_Click(sender As Object, e As EventArgs)
        On Error Resume Next
        IO_EsportaSuperBonusPerCer()
    End Sub
    ''' <summary>
    ''' Returns True once the certificatore or progettista conversion has run. Returns False when
    ''' saving fails, the relation file is missing, the scenario cannot be applied, or the project
    ''' has neither role.
    ''' </summary>
    Private Function IO_EsportaSuperBonusPerCer() As Boolean
        On Error Resume Next

        ' Saves the relation first, so that the file reopened at 125 holds the current state.
        If Not IO_SalvaEComprimi_Relazione(False, False) Then Return False

        If Not File.Exists(Programma.PathRelXCorrente) Then
            MsgBox("E' necessario salvare la relazione", MsgBoxStyle.Information, "TERMOLOG")
            Return False
        End If

        If progettoCorrente.SuperBonusCertificatore Then
            ' The CerX path is produced by CambiaEstensione from the relation path, with ".CerX"
            ' and "_POST_Intervento".
            Dim PathCerX As String = ControlliStringhe.CambiaEstensione(Programma.PathRelXCorrente, ".CerX", "_POST_Intervento")

            ' The Confronta control is created only on demand, because its scenario application is
            ' needed here.
            If IsNothing(ctrConfronta1) Then ' Non carico il confronta se non mi serve
                Controlli_Istanzia_CONFRONTA("")
            End If
            ' Failing here returns False before any project value has been changed.
            If Not ctrConfronta1.ApplicaScenarioSuperbonusPerCertificato() Then Return False
            ' Kept so the same scenario can be reselected after the relation is reopened at 133.
            Dim sceSelezionato As Archivi.Certificazione.Scenario = ctrConfronta1.ScenarioSelezionato

            ' The original relation path, reopened at 125 after the CerX copy has been saved.
            Dim pathRelX As String = Programma.PathRelXCorrente
            ' Switches Superbonus off and recomputes the decree from the municipality and DataDIA,
            ' then aligns DecretoUltimoCalcolo with it. It saves and refreshes the relation so the
            ' CerX copy carries the ordinary decree.
            progettoCorrente.SuperBonus = False
            progettoCorrente.Decreto = clProgetto.DecretoRispettoComune(ControlliStringhe.controlloStringaDaRegistrare(progettoCorrente.Comune, False), progettoCorrente.DataDIA)
            progettoCorrente.DecretoUltimoCalcolo = progettoCorrente.Decreto
            progettoCorrente.Salva(False)
            Relazione_aggiornaTuttoCon_ProgettoCorrente(False)
            '030917: tolgo il superbonus (e a questo punto decreto ultimo calcolo e decreto) ma per esportare le telecomandabili SOLO se serve!
            progettoCorrente.SuperBonus = False
            ' Refreshes the dispersion table with the changed decree and Superbonus flag.
            CtrDispersioni1.TabellaDispersioni_Aggiorna()

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' tolgo tutti gli scenari
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Console.WriteLine("Inizio ARMONIZZA SUPERBONUS CERTIFICATORE, cancello eventuali scenari presenti")
            ' Clears the scenarios in the temp folder; the deductions file is harmonised only when
            ' that step returns True.
            If Archivi.Certificazione.Scenari.ArmonizzaFileScenari(ClGlobal.folderTemp) Then
                BonusFiscali.clBonusFiscali.ArmonizzaFileDetrazioni(ClGlobal.folderTemp)
            End If
            Console.WriteLine("Fine ARMONIZZA SUPERBONUS CERTIFICATORE")
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            Programma.PathRelXCorrente = PathCerX
            IO_Salva()
            ModuloAvvia(Strumenti.Moduli.Modulo.Certificatore, PathCerX, False)
            ' Read before homeApriFile, because reopening the relation changes which tab is
            ' active.
            Dim oldDaProget As Boolean = (TABAttuale Is newTABConfronta)
            homeApriFile(pathRelX, False)
            ' When the user started from Confronta, the control is recreated, marked as calculated
            ' and its tab selected again. The ribbon bar is widened and the earlier scenario
            ' restored.
            If oldDaProget Then
                Controlli_Istanzia_CONFRONTA("")
                ctrConfronta1.Calcolato = True
                newTABConfronta.RaiseClick(eEventSource.Code)
                RibbonBarConfronta_Calcolo.Width = 600
                RibbonBarConfronta_Calcolo.Update()
                RibbonBarConfronta_Calcolo.RecalcLayout()
                ctrConfronta1.ScenarioSelezionato = sceSelezionato
            End If

            ctrConfronta1.Dock = DockStyle.Fill
            Return True
        End If

        ' The progettista path converts to a CerX with the same base name and no suffix. The
        ' decree is set from municipality and date only for the conversion, then restored.
        If progettoCorrente.SuperBonusProgettista Then
            Dim pathCer As String = ControlliStringhe.CambiaEstensione(Programma.PathRelXCorrente, ".CerX", "")
            Dim oldDecreto As Integer = progettoCorrente.Decreto
            progettoCorrente.Decreto = clProgetto.DecretoRispettoComune(ControlliStringhe.controlloStringaDaRegistrare(progettoCorrente.Comune, False), progettoCorrente.DataDIA)
            pAvviatoSuperbonus = False
            IO_Trasforma_Rel_Cer(pathCer, True, False, True)
            progettoCorrente.Decreto = oldDecreto
            Return True
        End If
        ' Reached only when the project is neither certificatore nor progettista.
        Return False
    End Function

    ''' <summary>
    ''' Works only for progettista projects. The label is assigned in order, so contabilizzazione
    ''' wins: diagnosi=True with contabilizzazione=True gives "una contabilizzazione".
    ''' </summary>
    Private Sub ctrHOME_datiGenerali1_TrasformaInLegge10(diagnosi As Boolean, contabilizzazione As Boolean)
        On Error Resume Next
        If Not ClGlobal.prog.SuperBonusProgettista Then Exit Sub ' Per ora lo faccio solo per progettista
        Dim tipoProgetto As String = "una legge 10"
        If diagnosi Then tipoProgetto = "una diagnosi"
        If contabilizzazione Then tipoProgetto = "una contabilizzazione"

        If MsgBox(String.Format("Vuoi trasformare il progetto superbonus in {0}?", tipoProgetto), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) <> MsgBoxResult.Yes Then Exit Sub
        ' The new project goes next to the relation with a "_Legge10" suffix and the .RelX
        ' extension.
        Dim pathLegge10 As String = ControlliStringhe.CambiaEstensione(Programma.PathRelXCorrente, ".RelX", "_Legge10")
        IO_EsportaSuperBonusPerProgetto(pathLegge10, diagnosi, contabilizzazione)
    End Sub
    ''' <summary>
    ''' Requires the Certificatore module to be enabled even for the progettista path. The
    ''' certificatore branch does not return, so a project with both roles also runs the progettista
    ''' branch.
    ''' </summary>
    Private Function IO_EsportaSuperBonusPerProgetto(nomeProgettoDaSalvare As String, diagnosi As Boolean, contabilizzazione As Boolean) As Boolean
        On Error Resume Next

        If Not Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.Certificatore, False) Then Return False

        If Not IO_SalvaEComprimi_Relazione(False, False) Then Return False

        If Not File.Exists(Programma.PathRelXCorrente) Then
            MsgBox("E' necessario salvare la relazione", MsgBoxStyle.Information, "TERMOLOG")
            Return False
        End If

        If progettoCorrente.SuperBonusCertificatore Then
            pAvviatoSuperbonus = False
            IO_Trasforma_Rel_Cer(nomeProgettoDaSalvare, True, False, True)
        End If

        If progettoCorrente.SuperBonusProgettista Then
            ' Esporto la Legge10
            Dim pathRelX As String = Programma.PathRelXCorrente

            progettoCorrente.SuperBonus = False
            ' If both flags are True, NN_Contabilizzazione is kept, because it is assigned last.
            If diagnosi Then progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi
            If contabilizzazione Then progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione
            progettoCorrente.Salva(False)
            Relazione_aggiornaTuttoCon_ProgettoCorrente(False)
            '030917: tolgo il superbonus (e a questo punto decreto ultimo calcolo e decreto) ma per esportare le telecomandabili SOLO se serve!
            progettoCorrente.SuperBonus = False

            ' Saves the project under the new name and opens it in the Progettista module. The
            ' original relation is then reopened so the user stays on it.
            Programma.PathRelXCorrente = nomeProgettoDaSalvare
            IO_Salva()
            ModuloAvvia(Strumenti.Moduli.Modulo.Progettista, nomeProgettoDaSalvare, False)
            homeApriFile(pathRelX, False)
            Return True
        End If
        Return False
    End Function

    Private Sub SuperBonus_StampaLegge10()
        On Error Resume Next
        ' serve per selezionare e stampare il giusto file di stampa per Legge10 Esporta
        ' SINGOLO Intervento. 
        ' Se è certificatore applico lo scenario
        ' salvo 
        ' Stampo con il SIX_SuperBonusClimaica
        ' RIPRISTINO LO SDF
        ' controllo comunque che sia stato calcolato e verificato tutto altrimenti lo faccio calcolare
        If Not Abilitazione.AbilitatoSuperBonus(True) Then Exit Sub
        ' Returns False only when the user chose to go to the calculation or verification page.
        If Not ControllaCalcoloVerificheStampa() Then Exit Sub
        ' All'inizio controlliamo se è presente in temp: se è presente è ok (l'ho già stampata precedentemente)

        Dim singoloNomeFileDoc As String
        Dim sdf As Archivi.Certificazione.ScenarioDaApplicare = Nothing
        Dim holdOn As Boolean
        If progettoCorrente.SuperBonusCertificatore Then
            Dim scenari As New Archivi.Certificazione.Scenari(pEdificio.GUID, ClGlobal.folderTemp)
            scenari.Carica(True, "")
            Dim sce As Archivi.Certificazione.Scenario = scenari.Find(ClGlobal.prog.SuperBonus_GUID_Scenario)
            If sce Is Nothing Then
                MsgBox("Nessun intervento selezionato per il SuperBonus", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Sub
            End If
            If sce.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO Then
                ' For a PROGETTO scenario, the Legge10 must already have been printed from the
                ' linked project into the temp folder, with the scenario GUID in the file name. It
                ' is loaded as is and no scenario is applied.
                singoloNomeFileDoc = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT(True) & "_" & sce.GUID & Strumenti.GestoreTxtControl.puntoESTENSIONE_DOC)
                If Not File.Exists(singoloNomeFileDoc) Then
                    MsgBox("Non trovo la Legge10 per il progetto." & vbCrLf &
                           "Apri il file selezionato e stampa la Legge10", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    Exit Sub
                End If
                ctrHOME_Stampa1.CaricaDocumento(singoloNomeFileDoc)
                ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp, False, False)
                ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(singoloNomeFileDoc))
                Exit Sub
            End If
            sdf = New Archivi.Certificazione.ScenarioDaApplicare(sce, pEdificio.GUID)
            sdf.ApplicaScenario()
            ' Dispersing surface, gross volume and S/V are recomputed for every unit, both after
            ' applying the scenario and again after the restore at 265.
            Archivi.clDati.Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_TutteLeUI(pEdificio, FolderTemp, progettoCorrente, Nothing)
        End If

        ' Ok se sono arrivato qui ho applicato lo scenario
        singoloNomeFileDoc = Programma.NomeProgressivo(FolderTemp, StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT(True) & ".doc")

        ' Stampa Documento
        ProgressBar.Visible = True
        lblStatus.Text = My.Resources.Caricamento_informazioni_aggiu
        lblStatus.Visible = True
        ' The print dialog is shown only if holdOn is still False after the form has been
        ' constructed.
        holdOn = False
        Using frm As New FrmStampaAutomatica(progettoCorrente, pEdificio, FolderTemp, singoloNomeFileDoc, ClGlobal.E_COSA_STAMPO.ADEMPIMENTI, holdOn, "", ProgressBar)
            ' The progress bar and status label are hidden before the modal dialog appears.
            ProgressBar.Value = ProgressBar.Maximum
            ProgressBar.Visible = False
            lblStatus.Visible = False
            If Not holdOn Then frm.ShowDialog()
            ' The form reports the final file name, which is the one loaded and copied below.
            singoloNomeFileDoc = frm.nomeFileoutput
        End Using

        ' Caricamento in Word
        ctrHOME_Stampa1.CaricaDocumento(singoloNomeFileDoc)
        ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp, False, False)
        ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(singoloNomeFileDoc))

        ' The building data is restored only after the document has been generated and loaded.
        If progettoCorrente.SuperBonusCertificatore Then
            sdf.RipristinaSDF()
            Archivi.clDati.Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_TutteLeUI(pEdificio, FolderTemp, progettoCorrente, Nothing)
        End If
        If progettoCorrente.SuperBonusProgettista Then
            ' For progettista projects, the printed file is also copied over the standard
            ' Superbonus output name, overwriting any earlier copy.
            If File.Exists(singoloNomeFileDoc) Then ' copio il file sulla relazione Output per superbonus
                Dim nomeFileOutPut As String = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT(False))
                System.IO.File.Copy(singoloNomeFileDoc, nomeFileOutPut, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the Involucro_H results table. For certificatore projects the selected scenario is
    ''' applied around the dialog, and the Legge90 decree is forced while it is open.
    ''' </summary>
    Private Sub SuperBonus_RisultatiConfronta()
        '  in Confronta: Output Risultati di Confronta. Attivo solo il tab con Involucro_H
        ' Ma lo faccio su scenario selezionato. Questo significa che devo controllare lo scenario selezionato che, siccome è solo uno, lo posso prendere direttamente.
        On Error Resume Next

        If Not Abilitazione.AbilitatoSuperBonus(True) Then Exit Sub
        Dim sdf As Archivi.Certificazione.ScenarioDaApplicare = Nothing
        If progettoCorrente.SuperBonusCertificatore Then
            Dim scenari As New Archivi.Certificazione.Scenari(pEdificio.GUID, ClGlobal.folderTemp)
            scenari.Carica(True, "")
            Dim sce As Archivi.Certificazione.Scenario = scenari.Find(ClGlobal.prog.SuperBonus_GUID_Scenario)
            If sce Is Nothing Then
                MsgBox("Nessun intervento selezionato per il SuperBonus", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Sub
            End If
            sdf = New Archivi.Certificazione.ScenarioDaApplicare(sce, pEdificio.GUID)
            sdf.ApplicaScenario()
        End If

        Dim oldDecreto As Integer = progettoCorrente.Decreto
        progettoCorrente.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
        ' The scenario GUID is passed so the table reports on the selected intervention.
        Using frm As New frmTabelleRisultati_2013(frmTabelleRisultati_2013.E_COSA.Involucro_H, pEdificio, progettoCorrente, FolderTemp, False, True, ClGlobal.prog.SuperBonus_GUID_Scenario, False)
            ' Removes the schema from the form before it is shown.
            frm.TogliSchema()
            frm.ShowDialog()
        End Using
        progettoCorrente.Decreto = oldDecreto

        If progettoCorrente.SuperBonusCertificatore Then
            sdf.RipristinaSDF()
        End If
    End Sub
#End Region

#Region "ContributoRicostruzione"
    ''' <summary>
    ''' Delegates entirely to the deductions control.
    ''' </summary>
    Private Sub SuperBonus_ContributoRicostruzione()
        On Error Resume Next
        ctrDetrazioni.MostraContributoRicostruzione()
    End Sub
#End Region 

#Region "Superbonus: Tabella supOsservatorioAdE"
    ''' <summary>
    ''' Delegates entirely to the deductions control.
    ''' </summary>
    Private Sub SuperBonus_SupOsservatorioAdE()
        On Error Resume Next
        ctrDetrazioni.MostraSupOsservatorioAdE()
    End Sub
#End Region

#Region "Controlli Stampa"
    ''' <summary>
    ''' Restituisce False se ha controllato e dato la possibilità di andare a controllare, true se può stampare tranquillo
    ''' </summary>
    ''' <returns></returns>
    Private Function ControllaCalcoloStampa() As Boolean
        ' Checks only non-certification projects calculated with the CENED 2 engine and without
        ' centralised heating; every other project may print. This function has no On Error
        ' handler, so exceptions reach the caller.
        If Not progettoCorrente.SoloCERTIFICAZIONE AndAlso progettoCorrente.IsCalcolatoMotoreCENED2 AndAlso Not pEdificio.CENTRALIZZATO_Riscaldamento Then
            Dim udictData As New Dictionary(Of String, Archivi.Edificio.UnitàImmobiliare)
            Dim udictMsg As New Dictionary(Of String, String)
            Dim i As Integer
            For i = 0 To pEdificio.UnitàImmobiliari.Count - 1
                ' Dictionary.Add throws if two units share a GUID.
                udictData.Add(pEdificio.UnitàImmobiliari(i).GUID, pEdificio.UnitàImmobiliari(i))
            Next
            If progettoCorrente.IsCalcolatoMotoreCENED2 Then
                ' Adds an entry to udictMsg for each unit lacking calculation data; any entry
                ' triggers the prompt.
                CENED20.ClCENED_Plus_2_0.UIcalcolateCened(udictData, udictMsg)
            End If
            If udictMsg.Count > 0 Then
                ' OK opens the calculation error page and blocks printing; "Continua" lets the
                ' print go ahead.
                Using c = New LogicalMsgBox("Non trovo parte dei dati necessari alla stampa. Prima di procedere devi effettuare il calcolo e la verifica di ogni singola unità immobiliare", IIf(progettoCorrente.SuperBonusProgettista, "VAI alle verifiche", "VAI al calcolo"), "Continua", MsgBoxStyle.OkOnly)
                    If c.ShowDialog(Me) = DialogResult.OK Then
                        VaiErrore(frmErrori.E_ERRORE.CALCOLO, String.Empty)
                        Return False
                    Else
                        Return True
                    End If
                End Using
            Else
                Return True
            End If
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Returns False only when the user chooses to go to the verifications page. Missing data with
    ''' "Continua", or data present, returns True.
    ''' </summary>
    Private Function ControllaCalcoloVerificheStampa() As Boolean
        On Error Resume Next
        ' When this holds, the result depends only on the per-unit XML files, and the
        ' deserialisation below is skipped.
        If (progettoCorrente.SuperBonusProgettista OrElse Not progettoCorrente.SoloCERTIFICAZIONE) AndAlso progettoCorrente.IsVerificatoMotoreCENED2 AndAlso Not pEdificio.CENTRALIZZATO_Riscaldamento Then
            'Controllo che sia presente il file dei calcoli termici _UNIFORM
            Dim trovato As Boolean = False
            Dim pathUniformFile As String

            ' The first unit whose verification XML is missing stops the scan; one missing file is
            ' enough to prompt.
            For i = 0 To pEdificio.UnitàImmobiliari.Count - 1
                pathUniformFile = VerificheDiLegge.clVerificheLeggeDetrazioni.RecuperaNomeXML(ClGlobal.folderTemp, pEdificio.UnitàImmobiliari(i).GUID, "")
                If Not File.Exists(pathUniformFile) Then
                    trovato = True
                    Exit For
                End If
            Next
            If trovato Then
                Using c = New LogicalMsgBox("Non trovo parte dei dati necessari alla stampa. Prima di procedere devi effettuare il calcolo e la verifica di ogni singola unità immobiliare", IIf(progettoCorrente.SuperBonusProgettista, "VAI alle verifiche", "VAI al calcolo"), "Continua", MsgBoxStyle.OkOnly)
                    If c.ShowDialog(Me) = DialogResult.OK Then
                        VaiErrore(frmErrori.E_ERRORE.VERIFICHE, String.Empty)
                        Return False
                    Else
                        Return True
                    End If
                End Using
            End If
            Return True
        End If
        ' Otherwise the Superbonus verifications are deserialised. Progettista projects read them
        ' with no scenario; other projects read them for the selected scenario. Nothing means they
        ' were never calculated.
        Dim verif As VerificheDiLegge.clVerificheLeggeDetrazioni
        If progettoCorrente.SuperBonusProgettista Then
            verif = VerificheDiLegge.clVerificheLeggeDetrazioni.DeSerialize(String.Empty, String.Empty)    ' se è progettista lo prendo come si è sempre fatto
        Else
            verif = VerificheDiLegge.clVerificheLeggeDetrazioni.DeSerialize(String.Empty, progettoCorrente.SuperBonus_GUID_Scenario)  ' se deve essere certificatore (o superbonusfiglio) lo prendo come se fosse post intervento per lo scenario selezionato
        End If
        If verif IsNot Nothing Then Return True

        ' arriva qui se non ha calcolato le verifiche superbonus (certificato o figlio)
        Using c As New LogicalMsgBox("Prima di produrre la stampa richiesta devi eseguire il calcolo delle verifiche con l’ultima versione di TERMOLOG", MsgBoxStyle.OkOnly)
            c.BottoneOKText = "VAI a Verifiche"
            c.BottoneCANCELText = "Continua"
            If c.ShowDialog(Me) = DialogResult.OK Then
                VaiErrore(frmErrori.E_ERRORE.VERIFICHE, String.Empty)
                Return False
            End If
        End Using
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Declared WithEvents so the MostraStruttura handler attaches to each new instance assigned at
    ''' 414.
    ''' </summary>
    Private WithEvents frmF2Disp As frmDispersioni
    ''' <summary>
    ''' The sender's text is the structure name. The current selection is cleared before zooming to
    ''' that structure.
    ''' </summary>
    Private Sub frmF2Disp_MostraStruttura(ByVal sender As Object, ByVal e As EventArgs) Handles frmF2Disp.MostraStruttura
        On Error Resume Next
        Dim nomeStr As String = sender.ToString
        CtrDispersioni1.Ig1.Selezione_SelezionaTutto(False)
        CtrDispersioni1.Ig1.Zoom_StrutturaSelezionata(nomeStr, True)
    End Sub
    Private Sub btnInvolucro_tabellareGrafico_Click(sender As Object, e As EventArgs) Handles btnInvolucro_tabellareGrafico.Click
        ' Show costruzioni
        On Error Resume Next

        ' Updates municipality, zones and structures before the dispersion dialog reads them.
        clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)

        ' A new dialog is created on each click, bound to the form's dispersion control and
        ' disposed after closing.
        frmF2Disp = New frmDispersioni
        frmF2Disp.ctrDispe = CtrDispersioni1
        frmF2Disp.ShowDialog()
        frmF2Disp.Dispose()
    End Sub

    ''' <summary>
    ''' A document edit request from the print control is handled like a click on the edit button.
    ''' </summary>
    Private Sub ctrHOME_Stampa2_ChiediModificaDocumento(sender As Object, e As EventArgs) Handles ctrHOME_Stampa2.ChiediModificaDocumento
        On Error Resume Next
        btnStampa_Modifica.RaiseClick()
    End Sub
End Class
