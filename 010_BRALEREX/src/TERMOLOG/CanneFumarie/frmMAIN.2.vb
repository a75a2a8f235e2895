' Main window of the chimney-flue module: the constructor runs a licence or trial check, then sets
' the start state and configures the ribbon, tabs and panels. The form switches between a
' recent-files view and an open-project view through pModo and Modo_Cambia, sharing pModo,
' ilProgettoCanna, nomeFileCannaFumaria, VersioneDEMO and NGP with the rest of the class.
' ModificaPendente commits pending edits from the visible editor controls and refreshes the
' project tree. InitializeComponent must run before any control is touched, and the key check runs
' before any UI setup so a failed check can end the process first.
Option Explicit On
Option Strict Off
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.CanneFumarie
Imports RensaTra.CUtility

Imports TERMOLOG.ArchiviUI.CanneFumarie
Imports TERMOLOG.ArchiviUI.Programma
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.Archivi
Imports TERMOLOG.Strumenti.RibbonControl
Imports LOGICAL.Abilitazione32


Namespace TERMOLOG.CanneFumarie
    Partial Public Class frmMAIN
        Inherits DevComponents.DotNetBar.RibbonForm
        Public Sub New()

            InitializeComponent()

            ' From here on a failing statement does not stop the constructor; execution goes on
            ' with the next statement, so a failure in one init step still lets the later steps
            ' run.
            On Error Resume Next
            DevComponents.DotNetBar.BarUtilities.UseTextRenderer = True

            ' Runs before init_Variables and init_Form, so when the check ends the process with
            ' End no project object or ribbon setup has been built.
            init_controllaPresenzaChiaveAllAvvio()

            init_Variables()
            init_Form()
        End Sub
        Dim pnomefilehelpfast As String = "help_CanneFumarie_DatiGenerali.pdf"
        ''' <summary>
        ''' When True, ModificaPendente registers the general data even if that editor is hidden or
        ''' unmodified; it is reset to False as soon as it is used.
        ''' </summary>
        Dim forzaAggiornamento As Boolean = False

        ''' <summary>
        ''' Three paths: an already-demo build returns at once; a trial install runs the online
        ''' trial routine and quits if that routine raised an error or left the program in demo
        ''' state; otherwise controllaPresenzaChiaveAllAvvio decides, and a True result quits. End
        ''' terminates the process immediately after Close and Application.Exit.
        ''' </summary>
        Private Sub init_controllaPresenzaChiaveAllAvvio()

            On Error Resume Next
            If VersioneDEMO Then
                Exit Sub
            End If

            If IsProva() Then
                ' Clears any earlier error so that the Err.Number test below reflects only errors
                ' raised inside Prova_AvviaModalitaProva, which are otherwise swallowed by On
                ' Error Resume Next.
                Err.Clear()
                Call Prova_AvviaModalitaProva()
                If Err.Number Then
                    MsgBox("Installazione non corretta", MsgBoxStyle.Information, cTxtAttenzione)
                    Me.Close()
                    Application.Exit()
                    End
                End If
                'se ho lo stato finale demo
                If VersioneDEMO Then
                    Me.Close()
                    Application.Exit()
                    End
                End If
            Else
                If (controllaPresenzaChiaveAllAvvio()) Then
                    Me.Close()
                    Application.Exit()
                    End
                End If

            End If
        End Sub
        ''' <summary>
        ''' The form always starts in the recent-files mode with a new, empty project object;
        ''' Modo_Cambia reads pModo later in init_Form.
        ''' </summary>
        Private Sub init_Variables()
            On Error Resume Next
            pModo = E_MODO.E_SHOW_LASTFILES
            ilProgettoCanna = New ProgettoCannaFumaria()
        End Sub

        Private WithEvents frs As TERMOLOG.Strumenti.frmStatus
        Private WithEvents CtrStampa1 As ctrStampa
        Private WithEvents ctrRisultati1 As ctr_Risultati
        ''' <summary>
        ''' Auto-implemented property initialised with an empty dictionary, so lookups by string key
        ''' never hit a null collection.
        ''' </summary>
        Private Property DizioPulsanti As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)

        ''' <summary>
        ''' Setting the temp folder also copies it into Globale.folderTemp, so other modules that
        ''' read the global value see the same folder as this form.
        ''' </summary>
        Public Property FolderTemp As String
            Get
                Return pFolderTemp
            End Get
            Set(value As String)
                pFolderTemp = value
                TERMOLOG.Archivi.Globale.folderTemp = pFolderTemp
            End Set
        End Property

        Public Property Modificato As Boolean
            Get
                Return pModificato
            End Get
            Set(value As Boolean)
                pModificato = value
            End Set
        End Property

        ''' <summary>
        ''' Runs TestaSuperMode with Nothing on the background worker's thread, not on the UI
        ''' thread.
        ''' </summary>
        Private Sub BackgroundWorkerAbi_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerAbi.DoWork
            TestaSuperMode(Nothing)
        End Sub

        ''' <summary>
        ''' Configures all ribbon, tab and status-bar visuals, then hides every panel and applies
        ''' the current mode; errors from any single property assignment are skipped so the rest
        ''' still runs.
        ''' </summary>
        Private Sub init_Form()
            On Error Resume Next
            SplitContainerMain.SplitterDistance = 450

            'BOTTONI INITS DELLA TOPBARS
            btnQuick2Autosave.AutoCheckOnClick = False
            btnQuick2Autosave.Image = My.Resources.Resources.off_2
            btnQuick2Autosave.Text = ""
            btnQuick2Autosave.Tooltip = "Accende/spegne il salvataggio automatico del lavoro corrente"
            ' Each double CType only turns a byte literal into an Integer for FromArgb, so every
            ' colour here is a plain RGB triple in the range 0 to 255.
            btnQuickAutosave.SwitchBackColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(161, Byte), Integer), CType(CType(104, Byte), Integer))
            btnQuickAutosave.OnBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            btnQuickAutosave.OffBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
            btnQuickAutosave.TextColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
            btnQuickAutosave.OnTextColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
            btnQuickAutosave.OffTextColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
            btnQuickAutosave.SwitchBorderColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
            btnQuickAutosave.BorderColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))

            Tooltip_CreaSuper(btnQuickDatiStudio, "DATI STUDIO", "Dati dello studio: clicca per impostare", Nothing)
            btnQuickDatiStudio.Image = My.Resources.Resources.account_bar
            btnQuickDatiStudio.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
            btnQuickDatiStudio.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            btnQuickDatiStudio.Cursor = Cursors.Hand


            ' The recent-files list raises ApriFile when the user picks an entry; it is routed to
            ' the same handler used by the home control.
            AddHandler ctrUltimiFiles.ApriFile, AddressOf CtrHome1_ApriFile


            RibbonControl1.AutoExpand = False
            RibbonControl1.BackgroundImage = My.Resources.Resources.top_interfaccia_TRM
            RibbonControl1.TabGroupHeight = 24
            RibbonControl1.Height = 145
            StatusStrip1.BackgroundImageLayout = ImageLayout.None
            ' Applies the shared super-tab layout to the application menu panels and status strip
            ' before adding the recent-files padding panel and colours.
            SistemaSuperTAB(superTabControl1, panelEx1, panelEx2, labelX1, labelX2, ApplicationButton1, StatusStrip1)
            panelEx1.Controls.Add(getPanelRecentPadding())
            TootipGiusto(btnTop_Apri)
            TootipGiusto(btnTop_New)
            TootipGiusto(btnTop_Salva)
            ImpostaColori(superTabControl1)
            ApplicationButton1.Cursor = Cursors.Hand


            'ICONE
            btnStampa_RelazioneTecnica.Image = My.Resources.Resources.stampa_progetto
            btnTop_New.Image = My.Resources.Resources.bar_nuovo_16
            btnTop_Apri.Image = My.Resources.Resources.bar_apri_16
            btnTop_Salva.Image = My.Resources.Resources.bar_salva_16

            btnArchivio_Generatori.Image = My.Resources.Resources.generatori_24
            btnArchivio_Canali.Image = My.Resources.Resources.condotto_fumo_24
            butAnagrafica.Image = My.Resources.Resources.anagrafica

            btnCalcolo_Calcola.Image = My.Resources.Resources.calcola_24
            btnCalcolo_Esporta.Image = My.Resources.Resources.xls_24

            btnRecenti_Aggiorna.Image = My.Resources.Resources.RefreshArrow_Green_16x16_72
            btnRecenti_Apri.Image = My.Resources.Resources.modifica_16
            btnRecenti_Cartella.Image = My.Resources.Resources.FolderOpen_16x16_72
            btnRecenti_Elimina.Image = My.Resources.Resources.elimina_16

            btnRecenti_Aggiorna.Text = "Aggiorna l'elenco degli ultimi files"
            btnRecenti_Apri.Text = "Apri la cartella dei progetti"
            btnRecenti_Cartella.Text = "Cambia la cartella dei  progetti"
            btnRecenti_Elimina.Text = "Elimina l'elenco degli ultimi files"

            btnRecenti_Aggiorna.Tooltip = "Aggiorna l'elenco degli ultimi files"
            btnRecenti_Apri.Tooltip = "Apre la cartella dei progetti"
            btnRecenti_Cartella.Tooltip = "Visualizza la cartella dei progetti"
            btnRecenti_Elimina.Tooltip = "Elimina l'elenco degli ultimi files"

            Tooltip_CreaSuper(btnGeneratori_Duplica, "GENERATORE", "Duplica il generatore selezionato", Nothing)
            Tooltip_CreaSuper(btnGeneratori_Elimina, "GENERATORE", "Elimina il generatore selezionato", Nothing)
            Tooltip_CreaSuper(btnGeneratori_Nuovo, "GENERATORE", "Aggiunge un generatore", Nothing)
            Tooltip_CreaSuper(btnCalcolo_Calcola, "CALCOLO", "Avvia il calcolo e la verifica", Nothing)
            Tooltip_CreaSuper(btnCalcolo_Esporta, "CALCOLO", "Esporta i risultati in formato Excel compatibile", Nothing)
            Tooltip_CreaSuper(btnArchivio_Canali, "CANALI", "Archivio dei canali da fumo", Nothing)
            Tooltip_CreaSuper(btnArchivio_Generatori, "GENERATORI", "Archivio dei generatori di calore", Nothing)
            Tooltip_CreaSuper(butAnagrafica, "ANAGRAFICA", "Archivio delle persone e delle imprese", Nothing)
            Tooltip_CreaSuper(btnStampa_Elimina, "ELIMINA", "Elimina il documento selezionato", Nothing)
            Tooltip_CreaSuper(btnStampa_Salva, "SALVA", "Salva con nome il documento selezionato", Nothing)
            Tooltip_CreaSuper(btnStampa_Stampa, "STAMPA", "Stampa il documento selezionato", Nothing)

            Tooltip_CreaSuper(TABDatiGenerali, "DATI", "I dati del tuo progetto", Nothing)
            Tooltip_CreaSuper(TABCalcolo, "CALCOLO", "Avvia il calcolo e le verifiche e mostra i risultati", Nothing)
            Tooltip_CreaSuper(TABStampa, "STAMPA", "Relazione di calcolo", Nothing)
            Tooltip_CreaSuper(btnStampa_RelazioneTecnica, "RELAZIONE TECNICA", "Compila la relazione tecnica", Nothing)
            btnStampa_RelazioneTecnica.RibbonWordWrap = False
            btnStampa_Elimina.Image = My.Resources.Resources.elimina_24
            btnStampa_Salva.Image = My.Resources.Resources.salva
            btnStampa_Stampa.Image = My.Resources.Resources.stampa_
            btnStampa_Opzioni.Image = My.Resources.Resources.opzioni_stampa_24

            ' Applies the same shared ribbon-bar formatting to each ribbon bar of the data,
            ' calculation, print and archive tabs.
            init_Form_SistemaRibbonBar7(RibbonBarStampa_Relazioni)
            init_Form_SistemaRibbonBar7(RibbonBarCalcolo_Strumenti)
            init_Form_SistemaRibbonBar7(RibbonBarCalcolo_Last)
            init_Form_SistemaRibbonBar7(RibbonBarDatiGenerali_Last)
            init_Form_SistemaRibbonBar7(RibbonBarStampa_Last)
            init_Form_SistemaRibbonBar7(RibbonBarStampa_Strumenti)
            init_Form_SistemaRibbonBar7(RibbonBarDatiGenerali_Generatori)
            init_Form_SistemaRibbonBar7(RibbonBar_Pratica_Archivio)
            btnGeneratori_Duplica.Image = My.Resources.Resources.duplica_24
            btnGeneratori_Elimina.Image = My.Resources.Resources.elimina_24
            btnGeneratori_Nuovo.Image = My.Resources.Resources.nuovo_24


            'Creazione dell'anteprima relazione
            CtrStampa1 = New ctrStampa()

            'CtrStampa1
            CtrStampa1.BackColor = System.Drawing.Color.White
            CtrStampa1.Dock = System.Windows.Forms.DockStyle.Fill
            CtrStampa1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
            CtrStampa1.Location = New Point(0, 0)
            CtrStampa1.Name = "CtrStampa1"
            CtrStampa1.Size = New Size(693, 556)
            CtrStampa1.TabIndex = 0


            PanelStampa.Controls.Add(CtrStampa1)

            btnArchivio_Canali.Visible = isLogical()

            ' Hides every content panel before the mode is applied; with Nothing no panel is
            ' brought back.
            form_SpegniTuttiIPannelli(Nothing)
            Modo_AggiornaCaption()
            ' With the initial E_SHOW_LASTFILES mode this hides the split container and the three
            ' tabs and disables all save buttons, leaving only the recent-files view.
            Modo_Cambia()

            ' Runs after Modo_Cambia, so at the end of setup the channel-archive button is hidden
            ' whatever isLogical returned above.
            btnArchivio_Canali.Visible = False
        End Sub


        ''' <summary>
        ''' Logs in online for the trial and sets the demo flags and NGP from the outcome. Offline,
        ''' or when the login fails and the trial is expired or refused, the program goes to demo
        ''' with NGP 0; a valid login or an accepted registration clears the demo flags and takes
        ''' NGP from the first value of GetNumGiorni.
        ''' </summary>
        Private Sub Prova_AvviaModalitaProva()
            On Error Resume Next
            Dim scaduta As Boolean = False
            Dim email As String = ""
            If ConnessoInternet(scaduta, email) Then

                Err.Clear()
                ' Building the login form is checked on its own: if the form cannot even be
                ' created, the program reports a bad installation and ends.
                Dim l As New WebServiceRalvaLin.frmLogin()
                If Err.Number Then
                    MsgBox("Installazione non corretta", MsgBoxStyle.Information, cTxtAttenzione)
                    Me.Close()
                    Application.Exit()
                    End
                End If
                l.SettaProgramma(WebServiceRalvaLin.frmLogin._QualeProgramma.TERMOLOG_CANNE_FUMARIE)
                l.TopMost = True

                ' A False result means no valid licence; scaduta, filled by the earlier calls,
                ' tells whether the trial was already used or still has to be offered through the
                ' dialog.
                If l.TentaLogIn(True, scaduta, False, CodiceClienteStrongAncheInTrial()) = False Then
                    'licenza o prova scaduta
                    If scaduta Then
                        'mi e' gia' stata data o ho cancellato la macchina
                        Set_ProvaScaduta(True)
                        Set_ProvaEDemo(True)
                        VersioneDEMO = True
                        NGP = 0
                    Else
                        'prova scaduta ma non mi e stata ancora data
                        Dim a As Integer
                        Dim b As Integer
                        ' Only an OK result from the registration dialog unlocks full mode;
                        ' cancelling or closing it leads to the demo branch below.
                        If l.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            'l'utente si e' registrato per la prvoa
                            Set_ProvaScaduta(False)
                            Set_ProvaEDemo(False)
                            VersioneDEMO = False
                            ' Only the first value returned by GetNumGiorni is kept in NGP; the
                            ' second is read into b and not used further.
                            l.GetNumGiorni(a, b)
                            NGP = a
                        Else
                            'prova rifiutata
                            Set_ProvaScaduta(True)
                            Set_ProvaEDemo(True)
                            VersioneDEMO = True
                            NGP = 0
                        End If
                    End If

                Else
                    'licenza valida
                    If l.RichiestaOfferta Then OffertaTRIAL()

                    Dim a As Integer
                    Dim b As Integer
                    l.GetNumGiorni(a, b)
                    NGP = a

                    Set_ProvaScaduta(False)
                    Set_ProvaEDemo(False)
                    VersioneDEMO = False

                End If 'TentaLogin
                ' Stored on every connected path, whatever the login outcome was.
                Set_Prova_Email(l.EmailUtente)

                l = Nothing

                ' Repaints the form and pumps pending messages after the modal login dialog has
                ' closed.
                Me.Refresh()
                Application.DoEvents()
            Else
                ' Without an internet connection no login is attempted: the user is told and the
                ' program continues as demo with NGP 0.
                MsgBox("ATTENZIONE: Per utilizzare la prova gratuita di TERMOLOG è necessario che il computer sia connesso ad Internet." &
                vbCr & "Il programma verrà ora avviato in modalità dimostrativa, riavvialo con la connessione attiva per attivare il funzionamento completo." _
                , MsgBoxStyle.Information _
                , "RalvaLin")
                Set_ProvaScaduta(True)
                Set_ProvaEDemo(True)
                VersioneDEMO = True
                NGP = 0
            End If

        End Sub
        ''' <summary>
        ''' Checks the key, then asks each editor control that is both visible and modified to
        ''' register its data, in a fixed order. The first Registra that fails returns False at
        ''' once, leaving the later editors unsaved and the tree unrefreshed. Returns True when
        ''' nothing was pending or all saves succeeded; the tree is rebuilt only if at least one
        ''' editor saved.
        ''' </summary>
        Private Function ModificaPendente() As Boolean
            Generale_controllaChiaveNelProgramma()
            Dim RefreshAlbero As Boolean = False
            ' Or, not OrElse, evaluates both sides; forzaAggiornamento alone is enough to register
            ' the general data even when that editor is hidden.
            If (CtrDatiGenerali1.Visible AndAlso CtrDatiGenerali1.Modificato) Or forzaAggiornamento Then
                ' Cleared before Registra, so a failed save does not keep forcing the registration
                ' on later calls.
                forzaAggiornamento = False
                If CtrDatiGenerali1.Registra() = False Then
                    Return False
                End If
                ' After a successful save of the general data the tree node is renamed with the
                ' project name and city text before the full tree refresh below.
                CtrAlbero1.Modifica(ilProgettoCanna.DatiGenerali.Nome, ilProgettoCanna.Città.ToString())
                RefreshAlbero = True
            End If
            If CtrDatiAmbiente1.Visible AndAlso CtrDatiAmbiente1.Modificato Then
                If CtrDatiAmbiente1.Registra() = False Then
                    Return False
                End If
                RefreshAlbero = True
            End If
            If CtrGeneratoreSingolo1.Visible AndAlso CtrGeneratoreSingolo1.Modificato Then
                If CtrGeneratoreSingolo1.Registra() = False Then
                    Return False
                End If
                RefreshAlbero = True
            End If
            If CtrGeneratoreCamino1.Visible AndAlso CtrGeneratoreCamino1.Modificato Then
                If CtrGeneratoreCamino1.Registra() = False Then
                    Return False
                End If
                RefreshAlbero = True
            End If
            If CtrCanaleFumo1.Visible AndAlso CtrCanaleFumo1.Modificato Then
                If CtrCanaleFumo1.Registra() = False Then
                    Return False
                End If
                RefreshAlbero = True
            End If
            If CtrCamino1.Visible AndAlso CtrCamino1.Modificato Then
                If CtrCamino1.Registra() = False Then
                    Return False
                End If
                RefreshAlbero = True
            End If
            If CtrComignolo1.Visible AndAlso CtrComignolo1.Modificato Then
                If CtrComignolo1.Registra() = False Then
                    Return False
                End If
                RefreshAlbero = True
            End If
            If RefreshAlbero Then
                CtrAlbero1.Aggiorna()
            End If
            Return True

        End Function

        Dim pnotFoundNWFOLDER As String
        'come da pdf con le regole
        ''' <summary>
        ''' Chiamiamolo per far passare un pannello visibile o per nasconderli,
        ''' visti troppi errori per sottobosco di asistro e pannelli nascosti
        ''' quando altri erano visibili senza avere controlli in primo piano
        ''' </summary>
        ''' <param name="pannelloVisibile"></param>
        ''' <remarks></remarks>
        Private Sub form_SpegniTuttiIPannelli(ByVal pannelloVisibile As Panel)

            ' Hides every content panel; passing a panel then shows only that one, so two panels
            ' can never be visible at once.
            PanelCalcolo.Visible = False
            PanelDatiGenerali.Visible = False
            PanelCanaleFumo.Visible = False
            PanelGeneratori.Visible = False
            PanelCanaleFumo.Visible = False
            PanelVerifiche.Visible = False
            PanelStampa.Visible = False
            PanelCamino.Visible = False
            PanelAria.Visible = False
            PanelGeneratori.Visible = False
            PanelComignolo.Visible = False
            If pannelloVisibile IsNot Nothing Then
                pannelloVisibile.Visible = True
                ' BringToFront puts the shown panel on top of its siblings in the same container,
                ' so hidden panels docked there cannot cover it.
                pannelloVisibile.BringToFront()
            End If

        End Sub

        Private Sub Aggiorna()

        End Sub
        ''' <summary>
        ''' Applies pModo to the UI. E_PROGETTO_APERTO loads the general data, rebuilds the tree,
        ''' shows the tabs, selects the data tab through a code-raised click and enables saving;
        ''' E_SHOW_LASTFILES hides the project area and disables saving. Other mode values change
        ''' nothing.
        ''' </summary>
        Private Sub Modo_Cambia()
            On Error Resume Next
            ' Layout is suspended so the many visibility changes cause one relayout; with On Error
            ' Resume Next, ResumeLayout is still reached after a failing step.
            MyBase.SuspendLayout()
            Select Case (pModo)
                Case E_MODO.E_SHOW_LASTFILES
                    SplitContainerMain.Visible = False
                    TABDatiGenerali.Visible = False
                    TABStampa.Visible = False
                    TABCalcolo.Visible = False
                    btnSuperTab_Salva.Enabled = False
                    btnSupertab_SalvaConNome.Enabled = False
                    btnTop_Salva.Enabled = False
                Case E_MODO.E_PROGETTO_APERTO


                    CtrDatiGenerali1.New_Load()

                    CtrAlbero1.Aggiorna()
                    SplitContainerMain.Visible = True
                    TABCalcolo.Visible = True
                    TABDatiGenerali.Visible = True
                    TABStampa.Visible = True
                    TABDatiGenerali.RaiseClick(eEventSource.Code)

                    btnSuperTab_Salva.Enabled = True
                    btnSupertab_SalvaConNome.Enabled = True
                    btnTop_Salva.Enabled = True

            End Select
            MyBase.ResumeLayout()

        End Sub
        Private Sub Modo_AggiornaCaption()
            On Error Resume Next
            ' Builds the title from the program name plus the module label, adding the demo label
            ' when pVersioneDEMO is True.
            Me.Text = NomeProgrammaLite("") + " - Modulo CAMINI" + IIf(pVersioneDEMO, " (VERSIONE DIMOSTRATIVA)", "")

            ' Only the file name is appended: with nomeFileCannaFumaria set to
            ' C:\Prog\CannaFumaria 3.CafX the title ends with " - CannaFumaria 3.CafX".
            If nomeFileCannaFumaria <> "" Then
                Me.Text = Me.Text & " - " & Path.GetFileName(nomeFileCannaFumaria)
            End If
            ' The ribbon shows its own title, so the same caption is copied to both ribbon text
            ' properties.
            RibbonControl1.Text = Me.Text
            RibbonControl1.TitleText = Me.Text

            Me.Refresh()
        End Sub
        Private Sub Mostra()
            TABDatiGenerali.RaiseClick(eEventSource.Code)
        End Sub

        ''' <summary>
        ''' Returns the first free name of the form CannaFumaria k.CafX in the folder, trying k from
        ''' 1 to 1000. Example: if CannaFumaria 1.CafX and CannaFumaria 2.CafX exist, the loop stops
        ''' at k = 3 and returns that path. If all 1000 names exist, the last path tried, with k =
        ''' 1000, is returned.
        ''' </summary>
        Private Function IO_GetNextName(cartella As String) As String
            On Error Resume Next
            Dim ret As String = ""

            For k As Integer = 1 To 1000
                ret = IO.Path.Combine(cartella, "CannaFumaria " + k.ToString + ".CafX")
                If Not System.IO.File.Exists(ret) Then Exit For
            Next

            Return ret
        End Function


        ''' <summary>
        ''' Adds the current project file to the recent-files archive. With aggiorna True the entry
        ''' gets the current time, the address formatted from the project's city data and the flue
        ''' file type; with False those details are read back from the file itself.
        ''' </summary>
        Private Sub IO_PushFile(aggiorna As Boolean)
            On Error Resume Next
            Dim f As New FileRecenti()
            f.FilePath = nomeFileCannaFumaria
            If aggiorna Then
                f.DataModifica = Now
                f.Indirizzo = FileRecenti.GetIndirizzoFormattato(ilProgettoCanna.Città.Nome, ilProgettoCanna.Città.Provincia, ilProgettoCanna.Città.Indirizzo, ilProgettoCanna.Città.Civico)
                f.Tipo = FileRecenti.TIPO_FILE.TERMOLOG_CAF
            Else
                f.RecuperaInfoDaFile()
            End If

            ' The entry is pushed with an empty string as the second argument in both cases.
            ArchivioFileRecenti.Pushfile(f, "")
        End Sub


    End Class

End Namespace
