' A wizard lets the user tick which envelope interventions to apply: walls, floors, roofs,
' ceilings or windows. It then saves them as renovation scenarios on the building. The first page
' is the selection page, followed by one substitution page per intervention type and a general
' data page. New_Load starts two background loads, of opaque structures and of windows, which are
' published to shared lists on ctrSostituzione, and the footer stays disabled until both finish.
' Finishing the wizard saves the checkbox setting and calls CreaIntervento, which builds up to two
' scenarios from the ticked pages and saves them.
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports System.Linq
Namespace BonusFiscali
''' <summary>Controllo che contiene l'inserimento degli interventi dissipativi per ottenere gli ecobonus/superbonus</summary>
Public Class ctrWizard_BonusFiscali
    Inherits RensaTra.Controlli.LogicalWizard

    ''' <summary>
    ''' The workers are created here, not in New_Load, so that New_Load can test IsBusy and cancel a
    ''' run that is still going from an earlier call.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        WorkerOpache = New System.ComponentModel.BackgroundWorker()
        WorkerOpache.WorkerSupportsCancellation = True
        WorkerSerr = New System.ComponentModel.BackgroundWorker()
        WorkerSerr.WorkerSupportsCancellation = True
    End Sub

#Region "DATA"
    ''' <summary>
    ''' Both collections are filled on background threads and handed to ctrSostituzione only in the
    ''' completion handlers.
    ''' </summary>
    Private Property pOpache As clCollezioneOpache
    Private Property pFinestre As clCollezioneFinestre
#End Region

#Region "PAGINE"

    ''' <summary>
    ''' WithEvents lets the SuperBonus, Importa and Modello events of the selection page be relayed
    ''' out of the wizard.
    ''' </summary>
    Private WithEvents pageIntervento As ctrInterventi
    Private pageParete As ctrWizard_Sostituzione
    Private pagePavimento As ctrWizard_Sostituzione
    Private pageCopertura As ctrWizard_Sostituzione
    Private pageSoffitto As ctrWizard_Sostituzione
    Private pageFinestra As ctrWizard_Sostituzione
    Private pageDatiGenerali As ctrWizard_Generali

    ''' <summary>
    ''' The order of Add sets the page order: selection at index 0, then wall, floor, roof, ceiling,
    ''' window, then general data. OnWizardPageChanging relies on the selection page being index 0.
    ''' Under On Error Resume Next, a failing step is skipped and the rest still run.
    ''' </summary>
    Protected Overrides Sub InitPagine()

        On Error Resume Next

        'impostazioni generali
        Me.HeaderHeight = 45
        Me.HeaderCaptionFont = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold)
        Me.HeaderDescriptionFont = New System.Drawing.Font("Arial", 10.0!)
        Me.FinishButtonText = "Verifica"
        Me.HelpButtonVisible = True
        Me.FooterHeight = 35
        Me.ButtonHeight = 26
        ' Every DotNetBar ButtonX in the footer ends up 100 by 30, since Size overrides the width
        ' set just before it.
        For Each c As Control In Me.panelFooter.Controls
            If TypeOf c Is DevComponents.DotNetBar.ButtonX Then
                c.Width = 100
                c.Size = New Size(100, 30)
            End If
        Next

        ' The checkbox is restored from the saved setting, and RegistraChkWizard writes it back on
        ' both finish and cancel.
        Me.chkWizard.Checked = My.Settings.MostraWizardBonx
        Me.pageIntervento = New ctrInterventi()
        Me.Add(Me.pageIntervento)

        'Crea le pagine

        pageParete = New ctrWizard_Sostituzione(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Parete)
        Me.Add(Me.pageParete)


        Me.pagePavimento = New ctrWizard_Sostituzione(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Pavimento)
        Me.Add(Me.pagePavimento)

        Me.pageCopertura = New ctrWizard_Sostituzione(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Copertura)
        Me.Add(Me.pageCopertura)

        Me.pageSoffitto = New ctrWizard_Sostituzione(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Soffitto)
        Me.Add(Me.pageSoffitto)

        Me.pageFinestra = New ctrWizard_Sostituzione(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Finestra)
        Me.Add(Me.pageFinestra)


        'dati generali
        Me.pageDatiGenerali = New ctrWizard_Generali()
        Me.Add(Me.pageDatiGenerali)
    End Sub

    Protected Overrides Sub Finito()
        ' The checkbox is saved before the scenarios are built, so the preference persists even if
        ' scenario creation fails.
        Me.RegistraChkWizard()
        CreaIntervento()
    End Sub
    Protected Overrides Sub Annulla()
        Me.RegistraChkWizard()
    End Sub

#End Region

#Region "DATA MANAGER"
    ''' <summary>necessario iniziallizzare tutto DOPO che è stata caricata l'interafccia di termolog perchè ho bisogno di crere in cache le strutture delle classi</summary>
    Public Sub New_Load()
        On Error Resume Next

        ' The footer is disabled so the user cannot finish or move on before both lists are
        ' loaded, and WorkerCompleted re-enables it. If a worker is still busy, it is asked to
        ' cancel and a flag is set, so its completion handler restarts the load instead of
        ' publishing the stale result.
        Me.panelFooter.Cursor = Cursors.WaitCursor
        Me.panelFooter.Enabled = False
        If WorkerOpache.IsBusy Then
            WorkerOpache.CancelAsync()
            pRicaricaOpache = True
        Else
            WorkerOpache.RunWorkerAsync()
        End If
        If WorkerSerr.IsBusy Then
            WorkerSerr.CancelAsync()
            pRicaricaSerr = True
        Else
            WorkerSerr.RunWorkerAsync()
        End If

        If Me.pageIntervento IsNot Nothing Then Me.pageIntervento.New_Load()

        ' Each load always brings the wizard back to the selection page.
        Me.SelectedPageIndex = 0

    End Sub

    Private Sub RegistraChkWizard()
        ' The value is written to user settings and saved immediately.
        My.Settings.MostraWizardBonx = chkWizard.Checked
        My.Settings.Save()
    End Sub
#End Region

#Region "CREA INTERVENTO IN BONUS FISCALI"
    ''' <summary>metodo che crea l'intervento sul bonus fiscale</summary>
    Private Sub CreaIntervento()
        ' Any error jumps to Errore, which shows the message and resumes at Fine. Closing the
        ' connection, refreshing the structures and restoring the cursor therefore run on success
        ' and failure alike. For example, a building with no units fails when the first GUID is
        ' read, and nothing is saved.
        On Error GoTo Errore

        Me.Cursor = Cursors.WaitCursor

        ' The connection is opened before the pages' GetSostituzioni are read and is closed in
        ' Fine.
        ctrSostituzione.ResetCrono()
        ctrSostituzione.ApriConnessione()

        'alcuni interventi sono per edificio e per ottenere l'unità immobiliare posso prendere il primo elemento del tipo... tanto è uno scenario ?
        Dim guidUI As String = ClGlobal.edificio.UnitàImmobiliari(0).GUID

        ' Every scenario shares the first unit's GUID and the temp folder, and nothing is written
        ' until Salva.
        Dim aScenari As New Certificazione.Scenari(guidUI, ClGlobal.folderTemp)

        'scenario 192
        If Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Parete) OrElse Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Pavimento) OrElse Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Copertura) OrElse Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Soffitto) Then
            ' All ticked opaque types share one seasonal scenario. For example, ticking walls and
            ' roof gives one scenario holding the substitutions of both pages, while the floor and
            ' ceiling pages contribute nothing.
            Dim s As New Scenario(guidUI, ClGlobal.folderTemp)
            s.Descrizione = My.Resources.Intervento
            s.ScenarioScelto192_IncludiAPE90 = True
            s.Dinamico = False
            s.PrecalcolatoPerVAN = False
            s.TipoDiIntervento = Scenario.E_TIPO_REN.DATI_STAGIONALE

            If Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Parete) Then s.Sostituzioni.AddRange(Me.pageParete.GetSostituzioni)
            If Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Pavimento) Then s.Sostituzioni.AddRange(Me.pagePavimento.GetSostituzioni)
            If Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Copertura) Then s.Sostituzioni.AddRange(Me.pageCopertura.GetSostituzioni)
            If Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Soffitto) Then s.Sostituzioni.AddRange(Me.pageSoffitto.GetSostituzioni)
            aScenari.Add(s)
        End If

        ' Windows get their own FINESTRE scenario, so ticking walls and windows yields two
        ' scenarios saved together.
        If Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Finestra) Then
            Dim s As New Scenario(guidUI, ClGlobal.folderTemp)
            s.Descrizione = My.Resources.Intervento
            s.ScenarioScelto192_IncludiAPE90 = True
            s.Dinamico = False
            s.PrecalcolatoPerVAN = False
            s.TipoDiIntervento = Scenario.E_TIPO_REN.FINESTRE
            s.Sostituzioni.AddRange(Me.pageFinestra.GetSostituzioni)
            aScenari.Add(s)
        End If

        'salvo gli scenari
        aScenari.Salva(True)

Fine:
        ' Errors are ignored from here on, so each cleanup step runs even if an earlier one fails.
        On Error Resume Next
        ctrSostituzione.ChiudiConnessione()
        ' The structures are refreshed from the temp folder after the save.
        clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)
        Me.Cursor = Cursors.Default
        Exit Sub

Errore:
        MessageBox.Show(Err.Description, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Resume Fine

    End Sub


#End Region

#Region "VALIDATA PAGINA"
    ''' <summary>è stata cambiata la pagina che viene mostrata, posso iniziare ad impostare le stringhe</summary>
    Protected Overrides Sub OnWizardPageChanged(e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs)
        MyBase.OnWizardPageChanged(e)

    End Sub

    ''' <summary>sto per cambiare pagina, valido input</summary>
    Protected Overrides Sub OnWizardPageChanging(e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs)
        MyBase.OnWizardPageChanging(e)


        ' Changes made from code, such as setting SelectedPageIndex to 0 in New_Load, and changes
        ' already cancelled leave the Skip flags as they are.
        If e.PageChangeSource = DevComponents.DotNetBar.eWizardPageChangeSource.Code Then Exit Sub
        If e.Cancel Then Exit Sub


        ' SelectedPageIndex is still the page being left. On leaving the selection page, each
        ' substitution page's Skip is set to the inverse of its type's tick.
        Select Case Me.SelectedPageIndex
            Case 0

                Me.pageParete.Skip = Not Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Parete)
                Me.pagePavimento.Skip = Not Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Pavimento)
                Me.pageCopertura.Skip = Not Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Copertura)
                Me.pageSoffitto.Skip = Not Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Soffitto)
                Me.pageFinestra.Skip = Not Me.pageIntervento(TERMOLOG.BonusFiscali.ctrInterventi.TipoIntervento.Finestra)

        End Select

    End Sub

#End Region

#Region "EVENTI ESTERNI"
    Public Event SuperBonus As EventHandler
    Public Event Importa As EventHandler
    Public Event Modello As EventHandler

    Private Sub pageIntervento_SuperBonus(sender As Object, e As EventArgs) Handles pageIntervento.SuperBonus
        ' The event is relayed only when the superbonus check, called with False, returns True;
        ' otherwise it is dropped. All three relays replace the sender with the wizard itself.
        If Not TERMOLOG.Strumenti.AbilitazioneCache.Cache.SuperbonusAbilitato_MessaggioGOPRO(False) Then Exit Sub
        RaiseEvent SuperBonus(Me, e)
    End Sub
    Private Sub pageIntervento_Importa(sender As Object, e As EventArgs) Handles pageIntervento.Importa
        RaiseEvent Importa(Me, e)
    End Sub
    Private Sub pageIntervento_Modello(sender As Object, e As EventArgs) Handles pageIntervento.Modello
        RaiseEvent Modello(Me, e)
    End Sub
#End Region

#Region "BACKGROUND WORKER"
    ''' <summary>
    ''' The two workers run independently. Their completion handlers run on the UI thread, which is
    ''' where the shared lists and the footer are updated.
    ''' </summary>
    Private WithEvents WorkerOpache As System.ComponentModel.BackgroundWorker
    Private WithEvents WorkerSerr As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' New_Load sets these flags when it finds a worker busy, and each flag is consumed once by
    ''' that worker's completion handler.
    ''' </summary>
    Private pRicaricaOpache As Boolean
    Private pRicaricaSerr As Boolean

    Private Sub WorkerOpache_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WorkerOpache.DoWork
        ' Error handling is switched off so that an exception leaves DoWork.
        On Error GoTo 0
        pOpache = New clCollezioneOpache
        pOpache.RetrieveFromDBFast(Strumenti.Programma.Nome_db, clCollezioneOpache.ETIPOSTRUTTURA.ALL, clCollezioneOpache.E_ORDINAOPACHE.CODICE, "", False)
    End Sub
    Private Sub WorkerOpache_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerOpache.RunWorkerCompleted
        On Error Resume Next
        ' This runs on the UI thread after DoWork has finished. If DoWork failed, the error is
        ' reported in e.Error and pOpache is not handed on.
        If pRicaricaOpache Then
            ' The flag is cleared before the restart, so each pending request causes one reload.
            ' WorkerCompleted is not called on this path, which keeps the footer disabled until
            ' the fresh run ends.
            pRicaricaOpache = False
            WorkerOpache.RunWorkerAsync()
            Exit Sub
        End If
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ctrSostituzione.ListaOpache = pOpache
        End If
        WorkerCompleted()
    End Sub

    Private Sub WorkerSerrFinestre_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WorkerSerr.DoWork
        On Error Resume Next
        pFinestre = New clCollezioneFinestre("")
        pFinestre.RetrieveFromDB(Strumenti.Programma.Nome_db, ClGlobal.prog, clCollezioneFinestre.E_ORDINA.codice_asc, "", False, False)
    End Sub
    Private Sub WorkerSerr_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerSerr.RunWorkerCompleted
        ' Like the opaque list, the window list is published only after the load ends. It may
        ' be incomplete if the load failed.
        If pRicaricaSerr Then
            ' The flag is cleared before restarting, and the stale list is not published.
            pRicaricaSerr = False
            WorkerSerr.RunWorkerAsync()
            Exit Sub
        End If
        ctrSostituzione.ListaSerramenti = pFinestre
        WorkerCompleted()
    End Sub

    Private Sub WorkerCompleted()
        ' Both completion handlers call this method, and the footer is re-enabled only when the
        ' second one finishes. For example, if the windows finish first, the footer stays disabled
        ' until the opaque load completes, because the completed worker already reports IsBusy as
        ' False.
        If Not WorkerOpache.IsBusy AndAlso Not WorkerSerr.IsBusy Then
            Me.panelFooter.Enabled = True
            Me.panelFooter.Cursor = Cursors.Default

        End If
    End Sub

#End Region

End Class
End Namespace
