' Manages the photovoltaic project's file lifecycle and the form's ribbon and button handlers.
' IO_Carica first calls IO_Chiudi. It then takes a file from its argument, from a file dialog, or
' from a conversion form for RELx/CERx files. Next it clears and decompresses the temp folder,
' builds clSolarePhv from the XML found there, and publishes it through clGlobal. If the
' conversion form returned a building, that building's buildings and units are rebuilt as a
' condominium on the new instance. The flags pProgettoAperto and pModificato are shared by the
' load, close, recent-file and calculation handlers: calculations set pModificato, and closing
' offers to save while it is set.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Strumenti
Imports WW
Imports TERMOLOG.Archivi.Edificio

Namespace TERMOLOG.Solare
Partial Public Class frmSolareFotovoltaico
    Inherits DevComponents.DotNetBar.RibbonForm
    '----------------------------------------------

    Private Function IO_Carica(Optional ByVal nomeFile As String = "") As Boolean
        'apre il progetto salvato su file----------------------------------

        On Error Resume Next

        ' If IO_Chiudi returns False, the user cancelled the save prompt, so the current project
        ' stays loaded and nothing is read.
        If IO_Chiudi() = False Then Return False

        ' The building and project stay Nothing unless the RELx/CERx conversion form supplies
        ' them, so the condominium block further down runs only on that path.
        Dim myEdificio As TERMOLOG.Archivi.Edificio.Edificio = Nothing
        Dim myProgetto As clProgetto = Nothing
        ' These two flags are declared outside the building and unit loops. Once an administrator
        ' or plant manager is found in any unit of any building, no later unit can replace it.
        Dim PrimoAmministratoreTrovato As Boolean
        Dim PrimoResponsabileImpiantiTrovato As Boolean

        ' An empty name means "ask the user". HomeApriFile passes the clicked recent file, and
        ' btnSuperTab_Apri passes "" so that this dialog appears.
        If nomeFile = "" Then
            '... dichiaro il nuovo OpenFileDialog
            Dim OFD As New OpenFileDialog
            '... lo formatto
            OFD.Title = My.Resources.Seleziona_un_file_da_caricare
            ' The dialog opens in the projects folder returned by Folder_Progetti, which is the
            ' same folder btnRecenti_Cartella shows as its tooltip.
            OFD.InitialDirectory = Folder_Progetti()
            OFD.Filter = "Solare Fotovoltaico (*.SlrY;*.RelX;*.CerX)|*.SlrY;*.RelX;*.CerX"
            OFD.CheckFileExists = True

            '....lo apro e se l'utente clicca su OK apre il file
            If (OFD.ShowDialog = Windows.Forms.DialogResult.OK) Then
                ' The name is lowercased before the test. Any chosen file not ending in "slry" (a
                ' .RelX or .CerX file from the filter) goes to the conversion form instead of
                ' being opened directly.
                If Not OFD.FileName.ToLower.EndsWith("slry") Then
                    '........... è un file RELx o CERx su cui fare l'interfaccia killer----------------
                    Dim frm As New frmApriDaRelxCerx
                    frm.nomeFile = OFD.FileName
                    frm.ShowDialog()
                    If frm.nomeFilePonte = "" AndAlso (myEdificio Is Nothing) Then
                        Return False
                    Else
                        ' The project file becomes the one produced by the conversion form, and
                        ' the building and project it built are kept for the condominium step.
                        pNomeFileCorrente = frm.nomeFilePonte
                        myEdificio = frm.pEdificio
                        myProgetto = frm.pProgetto
                    End If
                    '........... è un file SlrY-------------------------------------------------------
                Else
                    pNomeFileCorrente = OFD.FileName
                End If
            Else
                Return False
            End If
        Else
            pNomeFileCorrente = nomeFile
        End If

        ' If no file exists at this path, istanzaPhv keeps its previous value and is still
        ' assigned to clGlobal below.
        If IO.File.Exists(pNomeFileCorrente) Then
            '... lo sblocco...
            IO_SvuotaTemp()
            '... lo decomprimo...
            IO_Decomprimi()
            '...lo apro
            istanzaPhv = New clSolarePhv(IO.Path.Combine(foldertemp, "datipannellofotovoltaico.xml"),
                                         p_DB_PerComune, foldertemp, AvviatoDaEsterno, False)
        End If
        ' The instance and temp folder are published globally before the panels load, so code that
        ' reads clGlobal sees the newly opened project.
        clGlobal.impiantoSolareF = istanzaPhv
        clGlobal.folderTemp = foldertemp

        'In caso di apertura progetto svuoto le variabili globali per essere ricaricati al calcolo
        pLastComune = ""
        pComuneCorrente = New TERMOLOG.Archivi.Elementi.Comune
        pMotoreOrario = New clEN_ISO_DIS_52016

        ' Order matters: the project-data control is reset before Pannello_CaricaDatiDaFile fills
        ' the form from the new istanzaPhv.
        CtrDatiProgetto1.Reset()
        Pannello_CaricaDatiDaFile()
        IO_PushFile(False)

        Pannello_CreaStandradSeNecessario()

        If myEdificio IsNot Nothing Then
            ' A building with more than one real-estate unit is a condominium; one unit, or none,
            ' is a detached house. For example, 3 units gives Condominio and 1 unit gives
            ' Villetta.
            istanzaPhv.TipoEdificio = CInt(IIf(myEdificio.UnitàImmobiliari.Count > 1,
                                               clWizardPhv.ETIPOEDIFICIO.Condominio,
                                               clWizardPhv.ETIPOEDIFICIO.Villetta))
            ' qui inserire dati del condominio quali
            istanzaPhv.NumUnita = myEdificio.UnitàImmobiliari.Count
            ' A new condominium replaces any existing one, so data from the loaded file is
            ' overwritten by the converted building.
            istanzaPhv.Condominio = New TERMOLOG.Archivi.Contabilizzazione.Condominio
            ' City and address are copied from the source project when one came back.
            If myProgetto IsNot Nothing Then
                istanzaPhv.Condominio.Città.Nome = myProgetto.Comune
                istanzaPhv.Condominio.Città.Indirizzo = myProgetto.Indirizzo & " " & myProgetto.NCivico
            End If
            ' Each building is added first, and then every unit is scanned for the ones whose
            ' Edificio matches that building's GUID. A unit pointing at a GUID no building has is
            ' never added.
            For i = 0 To myEdificio.Edifici.Count - 1
                Dim myEdificioTemp As New TERMOLOG.Archivi.Contabilizzazione.Edificio
                ' The building added to the condominium is the object returned by Clone, and units
                ' are matched against its GUID.
                myEdificioTemp = myEdificio.Edifici.Item(i).Clone
                istanzaPhv.Condominio.Edifici.Add(myEdificioTemp)

                For z = 0 To myEdificio.UnitàImmobiliari.Count - 1
                    If myEdificio.UnitàImmobiliari.Item(z).Edificio = myEdificioTemp.GUID Then
                        Dim myUnita As New TERMOLOG.Archivi.Contabilizzazione.Appartamento
                        myUnita.Nome = myEdificio.UnitàImmobiliari.Item(z).Nome
                        myUnita.GUID = myEdificio.UnitàImmobiliari.Item(z).GUID
                        myUnita.Scala = myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.Scala
                        myUnita.Piano = myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.NPiano
                        myUnita.Interno = myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.Interno
                        myUnita.Particella = myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.Particella
                        myUnita.SezAmministrativa = myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.SezAmministrativa
                        myUnita.SezUrbana = myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.SezUrbana
                        myUnita.Foglio = myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.Foglio
                        myUnita.Subalterno = myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.Subalterno
                        myUnita.Millesimi = myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.Millesimi

                        ' An owner id of 0 means the unit has no owner record, so Proprietario and
                        ' Occupante are left as the new Appartamento has them. Otherwise the
                        ' occupant starts as a clone of the owner.
                        If myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.IdProprietario <> 0 Then
                            Dim myAna As New TERMOLOG.Archivi.Elementi.clAnagrafica
                            myAna.RetrieveFromDbSqlce(myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.IdProprietario, False)
                            myUnita.Proprietario = myAna.Clone
                            myUnita.Occupante = myUnita.Proprietario.Clone
                        End If

                        ' Only the first unit in scan order with a non-zero administrator id sets
                        ' the condominium administrator. For example, if units have ids 0, 7 and
                        ' 9, the administrator comes from record 7.
                        If Not PrimoAmministratoreTrovato Then
                            If myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.idAmministratore <> 0 Then
                                Dim myA As New TERMOLOG.Archivi.Elementi.clAnagrafica
                                myA.RetrieveFromDbSqlce(myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.idAmministratore, False)
                                istanzaPhv.Condominio.Amministratore = myA.Clone
                                PrimoAmministratoreTrovato = True
                            End If
                        End If

                        ' The plant manager follows the same first-non-zero rule as the
                        ' administrator, but with its own flag, so the two can come from different
                        ' units.
                        If Not PrimoResponsabileImpiantiTrovato Then
                            If myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.IdResponsabile <> 0 Then
                                Dim myB As New TERMOLOG.Archivi.Elementi.clAnagrafica
                                myB.RetrieveFromDbSqlce(myEdificio.UnitàImmobiliari.Item(z).Dati_Aggiuntivi.IdResponsabile, False)
                                istanzaPhv.Condominio.ResponsabileImpianti = myB.Clone
                                PrimoResponsabileImpiantiTrovato = True
                            End If
                        End If

                        ' ... condominio
                        myEdificioTemp.Appartamenti.Add(myUnita)
                    End If
                Next
            Next
            ' The project-data control is reloaded only after the condominium is fully built, so
            ' it shows the converted units.
            CtrDatiProgetto1.New_Load(AvviatoDa)
        End If

        ' Raising the general-data tab click runs TABDatiGenerali_Click1, which registers the
        ' project data and refreshes the interface for the new project.
        TABDatiGenerali.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
        Return True
    End Function

    ''' <summary>
    ''' Returns True when the caller may go on, and False only when the user chooses Cancel. Exit
    ''' Function leaves the Boolean at its default of False.
    ''' </summary>
    Private Function IO_Chiudi() As Boolean
        'chiude il progetto aperto chiedendo la conferma di salvataggio--------------------

        Dim scelta As MsgBoxResult

        On Error Resume Next

        ' With no project open there is nothing to save or prompt for. The function falls through
        ' and returns True.
        If pProgettoAperto = True Then
            If pModificato = True Then
                Select Case MsgBox(My.Resources.Attenzione_il_progetto_corrent,
                                   MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, My.Resources.Attenzione0)
                    ' Answering No discards unsaved changes by emptying the temp folder holding
                    ' the project's working files.
                    Case MsgBoxResult.No
                        '... cancella tutta la cartella temp
                        IO_SvuotaTemp()
                    Case MsgBoxResult.Cancel
                        Exit Function
                    Case MsgBoxResult.Yes
                        ' The value from IO_Salva is compared with MsgBoxResult values. Only
                        ' Cancel stops the close; Yes and No both continue.
                        scelta = IO_Salva(False)
                        Select Case scelta
                            Case MsgBoxResult.Yes
                            Case MsgBoxResult.No
                            Case MsgBoxResult.Cancel
                                Exit Function
                        End Select
                End Select
            Else
                ' An unmodified project needs no prompt; its temp files are simply removed.
                IO_SvuotaTemp()
            End If

        End If

        ' Reached on every path except Cancel, so after a successful close no project counts as
        ' open.
        pProgettoAperto = False

        Return True
    End Function

    ''' <summary>
    ''' Deletes only the files directly inside foldertemp; Directory.GetFiles without a search
    ''' option does not go into subfolders.
    ''' </summary>
    Private Sub IO_SvuotaTemp()
        'svuota la cartella temp ogni volta che viene aperto o chiuso un progetto.......

        Dim files() As String
        Dim myFile As String

        On Error Resume Next

        ' When the form was started by another program, the temp folder is left untouched, so that
        ' program's working files survive opening and closing.
        If AvviatoDaEsterno Then Exit Sub

        ' The form is disabled while DoEvents pumps messages in the loop, so clicks cannot start
        ' another operation halfway through the deletion.
        Me.Enabled = False

        files = IO.Directory.GetFiles(foldertemp)

        ' The bar restarts at 0 and advances by one step per file; its maximum is not set here.
        ProgressBar.Value = 0
        ProgressBar.Visible = True

        For Each myFile In files
            ProgressBar.Increment(1)
            StatusStrip1.Refresh()
            Application.DoEvents()
            ' The existence check skips files that are already gone by the time the loop reaches
            ' them.
            If IO.File.Exists(myFile) Then
                IO.File.Delete(myFile)
            End If
        Next

        ProgressBar.Visible = False
        ' Because errors resume at the next statement, this line is still reached and the form is
        ' re-enabled even if a deletion fails.
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens a project chosen from the recent-files list. It prompts to save the current project
    ''' first, then loads the file and refreshes the list.
    ''' </summary>
    Private Sub HomeApriFile(ByVal nomeFile As String)
        'viene lanciata dalla sezione ultimi file manager quando viene cliccato uno dei documenti---------------------------
        Dim estensione As String

        On Error Resume Next

        ' Holding Shift while clicking only reveals the file in Explorer, with /select
        ' highlighting it, and nothing is loaded.
        If My.Computer.Keyboard.ShiftKeyDown Then
            Dim folderPath As String = IO.Path.GetDirectoryName(nomeFile)
            Dim fileName As String = IO.Path.GetFileName(nomeFile)
            Process.Start("Explorer.exe", $"/select,{IO.Path.Combine(folderPath, fileName)}")
            Exit Sub
        End If

        ' An empty name skips the extension check, so IO_Carica("") will show the open dialog.
        If nomeFile <> "" Then
            ' The extension runs from the last dot to the end. For example, "casa.SlrY" gives
            ' ".SlrY", which lowercases to ".slry" and passes the check.
            estensione = nomeFile.Substring(nomeFile.LastIndexOf("."), (nomeFile.Length - (nomeFile.LastIndexOf("."))))
            If estensione.ToLower <> ".slry" Then
                MsgBox(My.Resources.Il_file_selezionato_non_è_un_i, MsgBoxStyle.Information, My.Resources.Attenzione0)
                Exit Sub
            End If
        End If

        ApplicationButton1.Expanded = False

        ' This save prompt mirrors the one in IO_Chiudi.
        If pProgettoAperto = True Then
            If pModificato = True Then
                Select Case MsgBox(My.Resources.Attenzione_il_progetto_corrent,
                                   MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, My.Resources.Attenzione0)
                    Case MsgBoxResult.No
                        '... cancella tutta la cartella temp
                        IO_SvuotaTemp()
                    Case MsgBoxResult.Cancel
                        Exit Sub
                    Case MsgBoxResult.Yes
                        If IO_Salva(False) = MsgBoxResult.Cancel Then Exit Sub
                End Select
            Else
                '... cancella tutta la cartella temp
                IO_SvuotaTemp()
            End If
        End If

        ' Clearing pModificato here means the IO_Chiudi call inside IO_Carica sees an unmodified
        ' project and does not ask a second time.
        pModificato = False

        If IO_Carica(nomeFile) = True Then
            pProgettoAperto = True
        End If

        ' The recent list is rebuilt for ".slry" files whether or not the load succeeded.
        ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".slry")

        interfaccia_AggiornaCaptionConPannelloSolare()

    End Sub

    ''' <summary>
    ''' Adapts the ribbon when the form is launched by another program, based on AvviatoDa. Other
    ''' launch modes, or a normal start, change nothing.
    ''' </summary>
    Public Sub interfaccia_PreparaPerEpiX()
        On Error Resume Next
        If AvviatoDaEsterno Then
            Select Case AvviatoDa
                ' In CER mode only the solar map is needed: the data, load and bonus tabs are
                ' hidden and the solar map tab is opened directly.
                Case eAvvio.EsternoCerx
                    TABDatiGenerali.Visible = False
                    TabCarico.Visible = False
                    TabBonus.Visible = False
                    btnHelp.Visible = False
                    btnEsportaDaFuori.Visible = False
                    TabCartaSolare.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                    ' The 3D map is opened when the energy-community feature is enabled; otherwise
                    ' the rectangular map is used.
                    If AbilitazioneCache.Cache.AbilitatoComunitaEnergetiche(True) Then
                        btnCartaSolare_3D.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                    Else
                        btnCartaSolare_Rettangolare.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                    End If

                ' In these modes, the wizard, bonus tab and help are hidden and the
                ' electrical-load calculation bar is disabled before the general-data tab is
                ' shown.
                Case eAvvio.EsternoSlry, eAvvio.EsternoAPP

                    btnDati_Wizard.Visible = False ' loro vogliono l'aggiornamento

                    TabBonus.Visible = False
                    btnHelp.Visible = False
                    RibbonBarCaricoElettrico_Calcolo.Enabled = False
                    TABDatiGenerali.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                Case Else
                    Exit Sub
            End Select
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles btnOkDaFuori.Click

        On Error Resume Next
        ' With errors resumed, the form still closes with OK even if the fast save fails.
        IO_SalvaFast()
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles btnAnnullaDaFuori.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnEsporta_Click(sender As Object, e As EventArgs) Handles btnEsportaDaFuori.Click
        IO_SalvaDaEsterno()
    End Sub

    ''' <summary>
    ''' Leaving for this tab, the project-data control registers its values before the interface is
    ''' refreshed, so the refresh sees the current entries.
    ''' </summary>
    Private Sub TABDatiGenerali_Click1(sender As Object, e As EventArgs) Handles TABDatiGenerali.Click
        On Error Resume Next
        ' Each tab handler passes its own last ribbon bar to help_SpostaPulsante, then calls
        ' DoEvents so the ribbon repaints before the slower refresh.
        help_SpostaPulsante(RibbonBarDati_Last, frmFAQnew.E_COSA_ESPONGO.Tutto)
        Application.DoEvents()
        CtrDatiProgetto1.Registra()
        interfaccia_Aggiorna()
    End Sub

    Private Sub TabCartaSolare_Click(sender As Object, e As EventArgs) Handles TabCartaSolare.Click
        help_SpostaPulsante(RibbonBarCartaSolare_Last, frmFAQnew.E_COSA_ESPONGO.Tutto)
        Application.DoEvents()
        interfaccia_Aggiorna()
    End Sub

    Private Sub TabCarico_Click(sender As Object, e As EventArgs) Handles TabCarico.Click
        help_SpostaPulsante(RibbonBarCaricoElettrico_Last, frmFAQnew.E_COSA_ESPONGO.Tutto)
        Application.DoEvents()
        ' The electrical demand is rebuilt before the refresh, so the load tab shows values
        ' matching the current data.
        interfaccia_CreaFabbisognoElettrico()
        interfaccia_Aggiorna()
    End Sub

    Private Sub TabBonus_Click(sender As Object, e As EventArgs) Handles TabBonus.Click
        ' Without the solar module enabled, the bonus tab immediately sends the user to the panel
        ' tab.
        If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Solare, False) Then
            TabPannello.RaiseClick()
            Exit Sub
        End If
        help_SpostaPulsante(RibbonBarBonus_Last2, frmFAQnew.E_COSA_ESPONGO.Tutto)
        Application.DoEvents()
        interfaccia_Aggiorna()
        ' Form data is registered before the bonus control loads, and the CER bar is shown only
        ' when the intervention type is an energy community.
        Registra()
        RibbonBarBonus_CER.Visible = (clGlobal.impiantoSolareF.Intervento = clWizardPhv.ETIPO.Comunita)
        ctrBonus1.NewLoad()
    End Sub

    Private Sub TabCalcolo_Click(sender As Object, e As EventArgs) Handles TabCalcolo.Click

        help_SpostaPulsante(RibbonBarCalcolo_Last, frmFAQnew.E_COSA_ESPONGO.Tutto)
        Application.DoEvents()

        ' The module check applies only in demo mode; TestDemo below still decides whether the
        ' calculation runs.
        If Demo() Then
            If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Solare, False) Then
                TabPannello.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                Exit Sub
            End If
        End If
        interfaccia_Aggiorna()

        abilitazione_ControllaPresenzaChiaveNelProgramma()
        If Not TestDemo() Then Exit Sub
        Calcola()
        ' A completed calculation marks the project as modified, so closing or opening another
        ' project offers to save.
        pModificato = True
    End Sub

    Private Sub TabPannello_Click(sender As Object, e As EventArgs) Handles TabPannello.Click

        On Error Resume Next
        help_SpostaPulsante(RibbonBarPannello_Last, frmFAQnew.E_COSA_ESPONGO.Tutto)
        Application.DoEvents()

        ' The battery combo is filled only the first time, when it is still empty.
        If cmbBatteria.Items.Count = 0 Then
            Archivi.Elementi.clBatteriaAccumulo.RiempiComboBatterie(cmbBatteria, True)
        End If

        interfaccia_Aggiorna()

    End Sub

    Private Sub btnRecenti_ApriCartellaProgetti_Click(sender As Object, e As EventArgs) Handles btnRecenti_Apri.Click
        UltimiFilesVarie.ApriCartella()
    End Sub

    Private Sub btnRecenti_CambiaCartellaProgetti_Click(sender As Object, e As EventArgs) Handles btnRecenti_Cartella.Click
        UltimiFilesVarie.SelezionaCartella()
        btnRecenti_Cartella.Tooltip = Folder_Progetti()
    End Sub
    Private Sub btnRecenti_EliminaUltimi_Click(sender As Object, e As EventArgs) Handles btnRecenti_Elimina.Click
        UltimiFiles_Elimina()
    End Sub
    Private Function UltimiFiles_Elimina() As Boolean
        ' The recent list is redrawn only when deletion reports success.
        If UltimiFilesVarie.UltimiFiles_Elimina() Then
            ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".slry")
        End If
    End Function
    Private Sub btnRecenti_AggiornaUltimi_Click(sender As Object, e As EventArgs) Handles btnRecenti_Aggiorna.Click
        ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".slry")
    End Sub
    Private Sub btnSuperTab_Note_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Note.Click
        On Error Resume Next
        Dim frmNote As New TERMOLOG.Archivi.frmNote(foldertemp)
        ' The notes form works in the temp folder and receives the project's revision list.
        frmNote.LeRevisioni = istanzaPhv.Revisioni
        frmNote.ShowDialog()
    End Sub
    Private Sub btnSuperTab_Licenza_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Licenza.Click
        Cursor = Cursors.WaitCursor
        Abilitazione.Licenza()
        Cursor = Cursors.Default
    End Sub
    Private Sub btnSuperTab_VideoCORSO_Click(sender As Object, e As EventArgs) Handles btnSuperTab_VideoCORSO.Click
        Supporto.AvviaVideoCorso()
    End Sub
    ''' <summary>
    ''' The project is saved first, so the file sent by mail has the in-memory state. If it was
    ''' never saved to disk, the user is told instead.
    ''' </summary>
    Private Sub btnSuperTab_Condividi_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Condividi.Click
        'manda il progetto attualmente in memoria...
        IO_Salva(False)

        If IO.File.Exists(pNomeFileCorrente) Then
            Cursor = Cursors.WaitCursor
            Dim mm As New SendFileTo.MAPI
            ' The current project file is attached and the mail client's compose window is opened
            ' with the file name in the subject.
            mm.AddAttachment(pNomeFileCorrente)
            mm.SendMailPopup(My.Resources.Condivisione_di & IO.Path.GetFileName(pNomeFileCorrente), "")
            Cursor = Cursors.Default
        Else
            MsgBox(My.Resources.Devi_prima_salvare_il_lavoro_c, MsgBoxStyle.Information, My.Resources.Attenzione0)
        End If
    End Sub
    Private Sub btnSuperTab_Apri_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Apri.Click
        On Error Resume Next
        ApplicationButton1.Expanded = False
        ' Passing "" makes IO_Carica show the open dialog; the project counts as open only if
        ' loading returned True.
        If IO_Carica("") = True Then
            pProgettoAperto = True
        End If
    End Sub
    Private Sub btnSuperTab_Esci_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Esci.Click
        Application.Exit()
    End Sub

    Private Sub btnSuperTab_Salva_Click(sender As Object, e As EventArgs) Handles btnSuperTab_Salva.Click
        ' Both save buttons pass the demo test before the key check. Save As differs only by
        ' passing True to IO_Salva.
        If Not TestDemo() Then Exit Sub
        abilitazione_ControllaPresenzaChiaveNelProgramma()
        IO_Salva(False)
    End Sub
    Private Sub btnSuperTab_SalvaConNome_Click(sender As Object, e As EventArgs) Handles btnSuperTab_SalvaConNome.Click
        If Not TestDemo() Then Exit Sub
        abilitazione_ControllaPresenzaChiaveNelProgramma()
        IO_Salva(True)
    End Sub

    Private Sub btnFAbbisogniElettrici_Bollette_Click(sender As Object, e As EventArgs) Handles btnFAbbisogniElettrici_Bollette.Click
        'gestione bollette

        On Error Resume Next

        'siccome sarà aggiunto messaggio pubblicità e non deve toccare altre area (già riempire Public Variables) non controllo anche il messaggio dalla routine interna  (next 3 lines)
        If Not Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Solare, False) Then
            Exit Sub
        End If

        Dim frm As New frmFotovoltaico_Bollette
        ' The load control is reloaded only when the bills form closes with OK.
        If frm.ShowDialog() = DialogResult.OK Then
            CtrFabbisognoElettrico1.New_Load(AvviatoDa)
        End If

    End Sub

    Private Sub btnFAbbisogniElettrici_New_Click(sender As Object, e As EventArgs) Handles btnFAbbisogniElettrici_New.Click
        On Error Resume Next
        ' After confirmation, every load source list is replaced with an empty one and the monthly
        ' totals are zeroed.
        If MsgBox("Vuoi eliminare tutti i carichi presenti?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then Exit Sub
        '... pulisce tutto e crea un nuovo fabbisogno elettrico

        istanzaPhv.CaricoMensileH = New List(Of Single)
        istanzaPhv.CaricoMensileW = New List(Of Single)
        istanzaPhv.CaricoMensileC = New List(Of Single)
        istanzaPhv.CaricoMensileL = New List(Of Single)
        istanzaPhv.CaricoMensileT = New List(Of Single)
        istanzaPhv.CaricoMensileV = New List(Of Single)
        istanzaPhv.CaricoMensileA = New List(Of Single)

        ' Every monthly load value is zeroed here.
        For i = 1 To 12
            ' Months are indexed 1 through 12 here.
            istanzaPhv.CaricoElettricoMensile(i) = 0
        Next

        ' After the utilities are removed, the control reloads and, once DoEvents has let it
        ' redraw, month 1 is selected.
        istanzaPhv.EliminaUtenze()
        CtrFabbisognoElettrico1.New_Load(AvviatoDa)

        Application.DoEvents()
        CtrFabbisognoElettrico1.SelezionaMese(1)
    End Sub

    Private Sub cmbAreaPannello_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAreaPannello.SelectedIndexChanged
        'libera la gestione dei pannelli
        Dim r As Integer
        Dim cl As Integer

        On Error Resume Next

        ' Index 1 fixes the panel layout: one row, with both cells in row 1 made static, set to 1
        ' and greyed. Any other index makes them editable again.
        If cmbAreaPannello.SelectedIndex = 1 Then
            gridPannelli.RowCount = 1
            ' cmbNumFile.Tag holds "A" only while its text is forced to "1", and is emptied
            ' straight afterwards.
            cmbNumFile.Tag = "A"
            cmbNumFile.Text = "1"
            cmbNumFile.Tag = ""
            gridPannelli(1, 1).CellType = "Static"
            gridPannelli(1, 2).CellType = "Static"
            gridPannelli(1, 1).CellValue = 1
            gridPannelli(1, 2).CellValue = 1
            gridPannelli(1, 1).BackColor = Color.WhiteSmoke
            gridPannelli(1, 2).BackColor = Color.WhiteSmoke
        Else
            gridPannelli(1, 1).CellType = "TextBox"
            gridPannelli(1, 2).CellType = "TextBox"
            gridPannelli(1, 1).BackColor = Color.White
            gridPannelli(1, 2).BackColor = Color.White
        End If
        ' The string-count combo is editable only at index 0. Index 1, or any higher index, leaves
        ' it disabled even though the cells become editable.
        cmbNumFile.Enabled = cmbAreaPannello.SelectedIndex = 0
        ' Columns 1 and 2 of every row are drawn grey in the fixed layout and black otherwise.
        For cl = 1 To 2
            For r = 1 To gridPannelli.RowCount
                gridPannelli(r, cl).TextColor = CType(IIf(cmbAreaPannello.SelectedIndex = 1, Color.Gray, Color.Black), Color)
            Next
        Next

        If cmbAreaPannello.SelectedIndex = 1 Then
            gridPannelli.Selections.Clear()
        End If

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles btnPannello_Modifica.Click
        btnPannello_ArchivioPannelli.RaiseClick()
    End Sub

    Private Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint
        ' Draws a grey line along the status strip's top edge, from x 0 to its full width.
        e.Graphics.DrawLine(Pens.Gray, 0, 0, StatusStrip1.Width, 0)
    End Sub

    Private Sub btnCalcolo_15459_Click(sender As Object, e As EventArgs)

        On Error Resume Next

        Using frm As New UNI15459.frmConfronta_15459
            frm.Text = ""

            ' Each comparison uses a new scenario with a fresh GUID in the temp folder, marked as
            ' precalculated for the economic evaluation. Its results stay in that scenario object.
            frm.Scenario = New TERMOLOG.Archivi.Certificazione.Scenario(System.Guid.NewGuid.ToString, foldertemp)
            frm.Scenario.PrecalcolatoPerVAN = True
            frm.Scenario.Note = "Scenario precalcolato per la valutazione economica"
            If frm.ShowDialog() = DialogResult.OK Then
                'i risultati ce li lasciamo nello scenario....
            End If
        End Using
    End Sub
    Private Sub btnCalcolo_CalcolaClick(sender As Object, e As EventArgs) Handles btnCalcolo_Calcola.Click

        On Error Resume Next

        abilitazione_ControllaPresenzaChiaveNelProgramma()
        If Not TestDemo() Then Exit Sub
        Calcola()
        pModificato = True
    End Sub
    Private Sub btnCalcolo_Relazione_Click(sender As Object, e As EventArgs) Handles btnCalcolo_Relazione.Click
        On Error Resume Next
        abilitazione_ControllaPresenzaChiaveNelProgramma()
        If Not TestDemo() Then Exit Sub
        ' The calculation runs before the report, so the report uses results from the current
        ' data.
        Calcola()
        Relazione()
        pModificato = True
    End Sub

    Private Sub cmbEfficienza_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbEfficienza.SelectedIndexChanged
        On Error Resume Next

        ' Index 1 shows the automatic efficiency panel; every other index shows the manual one.
        If cmbEfficienza.SelectedIndex = 1 Then
            PanelCalcoloNONAutomatico.Visible = False
            PanelCalcoloAutomatico.Visible = True
        Else
            PanelCalcoloNONAutomatico.Visible = True
            PanelCalcoloAutomatico.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Any edit to the temperature-coefficient or inverter-efficiency box redraws the efficiency
    ''' diagram at once.
    ''' </summary>
    Private Sub txtk1_TextChanged(sender As Object, e As EventArgs) Handles txtVarEffTemp.TextChanged
        Pannello_DiagrammaRendimento()
    End Sub

    Private Sub txtk2_TextChanged(sender As Object, e As EventArgs) Handles txtEffInverter.TextChanged
        Pannello_DiagrammaRendimento()
    End Sub

End Class
End Namespace
