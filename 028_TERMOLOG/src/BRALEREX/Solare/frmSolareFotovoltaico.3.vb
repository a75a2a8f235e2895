' Drives the photovoltaic solar form's lifecycle and its project files. The closing, showing and
' key events first check whether the form was started by an external program, then route to report
' printing, saving or cleanup. Project data is written as XML into the temporary working folder
' foldertemp by IO_SalvaFast, and IO_Comprimi zips that folder into the project file.
' IO_Decomprimi unpacks a project file back into the folder, or copies it there directly when it
' is plain XML. The flags pProgettoAperto, pModificato and pNomeFileCorrente are read and updated
' across these paths.
Imports System.IO
Imports System.Math
Imports TERMOLOG.Archivi
Imports LOGICAL.STR_SolraDex
Imports TERMOLOG.Solare.clWizardPhv
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Archivi
Imports TERMOLOG.Strumenti.Archivi.FileRecenti
Imports TERMOLOG.Archivi.db
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016

Namespace TERMOLOG.Solare
Partial Public Class frmSolareFotovoltaico
    Inherits DevComponents.DotNetBar.RibbonForm



#Region "HANDLES FORM"

    Private Sub frmWizard_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' When started externally, closing never asks about saving the project; for diagnosis
        ' calls it only offers to produce the report.
        If AvviatoDaEsterno Then
            'chiusa in seguito ad apertura da programma esterno
            If ChiamatoDaDiagnosi Then
                ' When TestDemo returns False, the report step is skipped entirely and the form
                ' closes without it.
                If Not TestDemo() Then
                    Exit Sub
                End If
                If MsgBox(My.Resources.Vuoi_salvare_la_relazione_dell, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Stampa_relazione) = MsgBoxResult.Yes Then
                    ' The status window has a single step and cannot be cancelled. Using disposes
                    ' it once Stampa returns.
                    Using wait = New Strumenti.frmStatus
                        wait.Stato = My.Resources.Preparazione_della_relazione
                        wait.AnnullaAbilitato = False
                        wait.Maximum = 1
                        wait.Value = 0
                        wait.Avanza("")
                        wait.Show(Me)
                        wait.Refresh()
                        ' The diagrams and charts are regenerated and saved, and the instance is
                        ' checked, before Stampa is called with these flags.
                        Pannello_DiagrammaRendimento()
                        CartaSolare_DisegnaESalva()
                        istanzaPhv.checkaPerDiagnosi()
                        CtrRisultati.Salva_Grafici()
                        istanzaPhv.Stampa(False, True)
                    End Using

                End If
            End If
        Else
            If pProgettoAperto Then
                ' The prompt appears only for a modified project outside demo mode; an unmodified
                ' or demo project just has its temp folder emptied.
                If pModificato And Not Demo() Then
                    Select Case MsgBox(My.Resources.Attenzione_il_progetto_corrent, MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel, My.Resources.Attenzione0)
                        Case MsgBoxResult.No
                            IO_SvuotaTemp()
                        Case MsgBoxResult.Cancel
                            ' Cancel keeps the form open and also skips closing the other forms
                            ' and deleting the temp folder below.
                            e.Cancel = True
                            Exit Sub
                        Case MsgBoxResult.Yes
                            ' IO_Salva returns Cancel when the file-name dialog is abandoned or
                            ' zipping fails, and that keeps the form open too.
                            Select Case IO_Salva(False)
                                Case MsgBoxResult.Cancel
                                    e.Cancel = True
                                    Exit Sub
                                Case MsgBoxResult.No
                                    IO_SvuotaTemp()
                                Case MsgBoxResult.Yes
                                    IO_SvuotaTemp()
                            End Select
                    End Select
                Else
                    IO_SvuotaTemp()
                End If
            End If

            'INIZIO chiudo eventuali form aperti
            Dim contAs As Integer
            contAs = 0
            ' Walks Application.OpenForms by index. This form is stepped over by advancing the
            ' index; any other form is closed and disposed, which removes it from the collection,
            ' so the same index then points at the next form. The loop stops once a single form is
            ' left.
            Do
                If Application.OpenForms(contAs) Is Me Then
                    contAs += 1
                Else
                    Dim frmAperto As Form = Application.OpenForms(contAs)
                    frmAperto.Close()
                    frmAperto.Dispose()
                End If
                If Application.OpenForms.Count = 1 Then
                    Exit Do
                End If
            Loop
            'FINE chiudo eventuali form aperti

            If foldertemp.ToLower <> "" Then
                ' The folder is deleted only when it lies under Programma.Folder_Temp2, and the
                ' path is compared case-insensitively.
                If Directory.Exists(foldertemp.ToLower) Then
                    If foldertemp.ToLower.StartsWith(Programma.Folder_Temp2.ToLower) Then Directory.Delete(foldertemp, True)
                End If
            End If
            ' In a trial that is not a demo, the login form's ChiudiProva runs with the customer
            ' code, and OffertaTRIAL follows only when that form reports RichiestaOfferta.
            If Programma.IsProva AndAlso Not Programma.VersioneDEMO Then
                Err.Clear()
                Dim frm As New WebServiceRalvaLin.frmLogin
                frm.SettaProgramma(WebServiceRalvaLin.frmLogin._QualeProgramma.Termolog)
                frm.Owner = Me
                frm.ChiudiProva(Abilitazione.CodiceClienteStrongAncheInTrial)
                If frm.RichiestaOfferta Then
                    Programma.OffertaTRIAL()
                End If
                frm.Dispose()
            End If

        End If

    End Sub
    Private Sub frmSolareFotovoltaico_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Shortcuts: Ctrl+L shares, Ctrl+N starts a new project and F5 calculates. Ctrl+F12 opens,
        ' Ctrl+Shift+F12 saves under a new name and Shift+F12 saves. Every other key goes to the
        ' solar chart control while its tab is selected.
        Select Case e.KeyCode
            Case Keys.L
                If e.Control Then btnSuperTab_Condividi.RaiseClick()
            Case Keys.N
                If e.Control Then NuovoProgetto()
            Case Keys.F5
                btnCalcolo_Calcola.RaiseClick(DevComponents.DotNetBar.eEventSource.Keyboard)
            Case Keys.F12
                ' IO_Carica gets an empty name here, and the project is marked open only when it
                ' returns True.
                If e.Control And Not (e.Shift Or e.Alt) AndAlso IO_Carica("") Then pProgettoAperto = True
                If e.Control And e.Shift And Not e.Alt Then btnSuperTab_SalvaConNome.RaiseClick(DevComponents.DotNetBar.eEventSource.Keyboard)
                If e.Shift And Not (e.Control Or e.Alt) Then IO_Salva()
            Case Else
                If Me.TabCartaSolare.Checked = True Then
                    ctrCartaSolare1.dokeydown(sender, e)
                End If
        End Select
    End Sub
    Private Sub frm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Me.TABDatiGenerali.Checked Then
            If Not CtrDatiProgetto1.SostituisciPunto() Then Exit Sub
        End If
        ' Both '.' (46) and ',' (44) are rewritten to the program's decimal separator. For
        ' example, with Sep_Dec set to ",", typing "." enters ",". On the general-data tab this
        ' happens only when SostituisciPunto returns True.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub
    Private Sub frmWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        abilitazione_ControllaPresenzaChiaveAllAvvio()
        closeSplash()
    End Sub
    Private Sub frmSolareFotovoltaico_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The annual heat map is redrawn on resize only when cell (0,1) of Tabella holds text.
        If Tabella(0, 1).Text <> "" Then Comune_MostraHeatMapAnnuale(pGraficojs, Tabella)
    End Sub
    Private Sub frmSolareFotovoltaico_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ToolStripStatusLabel1.Text = Global.TERMOLOG.Strumenti.Programma.VersioneStatusBar("")

        Interfaccia_CreaHelpSelfService()
        ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".slry")

        interfaccia_Aggiorna()

        ' An external start only ensures a standard panel exists; command-line handling, licence
        ' checks and statistics are skipped.
        If AvviatoDaEsterno Then
            'creo pannello standard se non c'è
            Pannello_CreaStandradSeNecessario()
        Else
            ' Argument 0 is the file name or the pattern "*.slry". Argument 1, when present,
            ' replaces foldertemp, and argument 2 is read only when there are more than two.
            If My.Application.CommandLineArgs.Count > 0 Then
                Dim nomefile As String = My.Application.CommandLineArgs.Item(0)
                Dim istanzaminima As String = If(My.Application.CommandLineArgs.Count > 2, My.Application.CommandLineArgs.Item(2), "")
                If My.Application.CommandLineArgs.Count > 1 Then foldertemp = My.Application.CommandLineArgs.Item(1)
                ' The literal pattern "*.slry" means a new empty project, which then opens the
                ' wizard.
                If nomefile.ToLower = "*.slry".ToLower Then
                    IO_Nuovo()
                    pProgettoAperto = True
                    pModificato = False
                    pNomeFileCorrente = ""
                    Me.TABDatiGenerali.RaiseClick(DevComponents.DotNetBar.eEventSource.Keyboard)
                    Wizardone()
                Else
                    ' Only existing files are handled, and only names ending in .slry are loaded.
                    ' The read-only warning below is shown whatever the extension.
                    If File.Exists(nomefile) Then
                        pProgettoAperto = False
                        If nomefile.ToLower.EndsWith(".slry") Then
                            IO_Carica(nomefile)
                            pProgettoAperto = True
                            pModificato = False
                            pNomeFileCorrente = nomefile
                            Me.TABDatiGenerali.RaiseClick(DevComponents.DotNetBar.eEventSource.Keyboard)
                        End If

                        If (My.Computer.FileSystem.GetFileInfo(nomefile).Attributes And IO.FileAttributes.ReadOnly) <> 0 Then
                            Dim appoggio As String = System.IO.Path.GetFileName(nomefile)
                            MsgBox(My.Resources.Attenzione_il_file + appoggio + My.Resources._è_stato_aperto_in_sola_lettur, MsgBoxStyle.Information, My.Resources.Attenzione0)
                        End If
                    End If
                End If
            Else
                ' With no arguments, the message is shown and End stops the whole application.
                MsgBox(My.Resources.Il_programma_non_è_stato_avvia, MsgBoxStyle.Information, My.Resources.Attenzione0)
                End
            End If

            If Not Programma.IsProva Then
                ' Outside a trial, demo mode is the inverse of the solar licence check in the
                ' cache, and it is copied into Programma.VersioneDEMO.
                pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoSolare(True)
                Programma.VersioneDEMO = pVersioneDEMO
            End If

            interfaccia_AggiornaCaptionConPannelloSolare()

            Statistica.generaStatisticheAsync(Statistica.E_STATISTICA.TERMOLOG_SOLARE, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString)

            Programma.ControllaTicket()

            If Not Programma.IsProva AndAlso Programma.VersioneDEMO Then
                Programma.MessaggioModuloDEMO(Abilitazione.E_BUNDLE.SOLAREPRO, Me, "")
            End If
        End If
    End Sub

#End Region

#Region "gestione file"

    ''' <summary>
    ''' Records the current file in the recent-files archive. With aggiorna True, the date is now
    ''' and the address and type come from the in-memory project; otherwise RecuperaInfoDaFile reads
    ''' them from the file itself.
    ''' </summary>
    Private Sub IO_PushFile(aggiorna As Boolean)
        Dim frec As New FileRecenti
        frec.FilePath = pNomeFileCorrente
        If aggiorna Then
            frec.DataModifica = Now
            frec.Indirizzo = FileRecenti.GetIndirizzoFormattato(istanzaPhv.Comune, istanzaPhv.Provincia, istanzaPhv.Indirizzo, istanzaPhv.Civico)
            frec.Tipo = TIPO_FILE.SolFoto
            If istanzaPhv.Intervento = Archivi.Solare.clWizardPhv.ETIPO.SOLARE_FV_RAPIDA Then
                frec.Tipo = TIPO_FILE.SolFoto
            End If
        Else
            frec.RecuperaInfoDaFile()
        End If
        ArchivioFileRecenti.Pushfile(frec, "")
    End Sub
    Private Sub IO_Nuovo()
        ' Resets the shared state to an empty project and fills the input fields with default
        ' values: 0.2, 0.15 and 0, plus fixed combo selections.
        pNuovo = True
        pLastComune = ""
        pComuneCorrente = New Archivi.Elementi.Comune
        pMotoreOrario = New Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
        pNomeFileCorrente = ""
        pProgettoAperto = True
        Pannello_initGridPannelli()
        txtRifle.Text = 0.2
        cmbGradoVentilazione.SelectedIndex = 0
        cmbAreaPannello.SelectedIndex = 0
        cmbEfficienza.SelectedIndex = 1

        txtEffPannello.Text = 0.15
        txtPotenzaAux.Text = 0

        Me.CtrDatiProgetto1.Reset()
        Me.txtSlordaPiantaTerreno.Value = 0


        If istanzaPhv IsNot Nothing Then
            istanzaPhv.CaricoEl_Superficie = 0
            istanzaPhv.CaricoEl_Convenevlarix = False
            ' The monthly percentages are indexed 1 to 12, and each is set to 50.
            For i As Integer = 1 To 12
                istanzaPhv.PercMensile(i) = 50
            Next
        End If

        CtrFabbisognoElettrico1.New_Load(AvviatoDa)

        Me.TABDatiGenerali.RaiseClick(DevComponents.DotNetBar.eEventSource.Keyboard)
        ' Statistics are sent only when pSkippaStat is not set.
        If Not pSkippaStat Then Statistica.generaStatisticheAsync(Statistica.E_STATISTICA.TERMOLOG_SOLARE, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString)
    End Sub
    Private Function IO_ChiediNomeFile() As String
        ' Returns String.Empty when the dialog is cancelled, and callers treat the empty result as
        ' cancellation. OverwritePrompt asks before an existing file is replaced.
        Using d1 = New SaveFileDialog
            d1.Title = My.Resources.Indica_il_nome_del_progetto
            d1.InitialDirectory = Programma.Folder_Progetti
            d1.Filter = My.Resources.Progetto_Solare_Fotovoltaico_s

            d1.CheckPathExists = True
            d1.OverwritePrompt = True
            If d1.ShowDialog = DialogResult.OK Then
                Return d1.FileName
            Else
                Return String.Empty
            End If
        End Using
    End Function
    ''' <summary>
    ''' Writes two files into the thumbnail folder, both named after the project's file name: a JPG
    ''' made from the project image, and a TXT holding the municipality and address on separate
    ''' lines. For C:\p\casa.slry these are casa.slry.jpg and casa.slry.txt.
    ''' </summary>
    Private Sub IO_CreaThumb(nomeFile As String)
        Dim thumb As String

        thumb = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Thumb, System.IO.Path.GetFileName(nomeFile) & ".jpg")
        Strumenti.Immagini.CreaThumbNail(Me.CtrDatiProgetto1.NomeImmagine, Programma.DimensioneThumb(), thumb, 0)

        thumb = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Thumb, System.IO.Path.GetFileName(nomeFile) & ".txt")
        File.WriteAllText(thumb, Me.CtrDatiProgetto1.Comune & vbCrLf & Me.CtrDatiProgetto1.txtIndirizzo.Text & vbCrLf)
    End Sub
    Private Function IO_Salva(Optional ChiediNuovoNome As Boolean = False) As MsgBoxResult
        ' On an external start an ordinary save clicks the OK button and returns -1, which is none
        ' of the Yes/No/Cancel values.
        If AvviatoDaEsterno And (Not ChiediNuovoNome) Then
            btnOkDaFuori.PerformClick()
            Return -1
        End If

        ' A name is asked for when none is set or for Save As. Cancelling returns Cancel and
        ' leaves pNomeFileCorrente unchanged.
        If pNomeFileCorrente = "" Or ChiediNuovoNome = True Then
            Dim newfile As String = IO_ChiediNomeFile()
            If String.IsNullOrEmpty(newfile) Then
                Return MsgBoxResult.Cancel
            End If
            pNomeFileCorrente = newfile
        End If

        ' The order matters: the XML is written into the temp folder before the folder is zipped.
        ' If zipping fails, pModificato stays True, so a later close asks again.
        IO_SalvaFast()
        IO_CreaThumb(pNomeFileCorrente)

        If IO_Comprimi() = False Then
            Return MsgBoxResult.Cancel
        End If

        interfaccia_AggiornaCaptionConPannelloSolare()


        pModificato = False
        IO_PushFile(True)
        ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".slry")
        Return MsgBoxResult.Yes
    End Function
    ''' <summary>
    ''' Saves a copy under a new name without touching pNomeFileCorrente. The project XML and
    ''' motoreorario.xml are gathered in a fresh temp folder, zipped to the chosen name, and
    ''' Explorer then opens with the new file selected.
    ''' </summary>
    Private Sub IO_SalvaDaEsterno()
        Dim appoggio As String
        Dim nomefile As String
        nomefile = IO_ChiediNomeFile()
        If String.IsNullOrEmpty(nomefile) Then
            Exit Sub
        End If
        ' On an external start IO_SalvaFast writes straight to pNomeFileCorrente, which is the
        ' file copied here as the data XML.
        IO_SalvaFast()
        appoggio = TERMOLOG.Strumenti.Programma.GetTempFolder
        'scrivo solo i due file nella cartella appoggio, non chiamo salva proprio evitando comunque di ricreare anche il motore orario.
        'l'allinemento del motore orario è qui

        Dim fileDati As String = Path.Combine(appoggio, "datipannellofotovoltaico.xml")
        System.IO.File.Copy(Me.pNomeFileCorrente, fileDati)


        Dim fileTempi As String
        fileTempi = System.IO.Path.Combine(Me.foldertemp, "motoreorario.xml")


        System.IO.File.Copy(fileTempi, System.IO.Path.Combine(appoggio, "motoreorario.xml"))

        If Not IO_Comprimi(nomefile, appoggio) Then
            Exit Sub
        End If
        System.IO.Directory.Delete(appoggio, True)
        IO_SvuotaTemp()
        IO_CreaThumb(nomefile)
        System.Diagnostics.Process.Start("Explorer.exe", String.Format("/select,{0}", nomefile))
    End Sub
    ''' <summary>
    ''' Before zipping, an existing target is copied to a temp file. After a successful zip, that
    ''' previous content becomes nomefile + ".back"; for example, saving over casa.slry leaves the
    ''' old version in casa.slry.back. After a failed zip, the message adds the text Zip put in
    ''' appoggio. The temp copy is deleted in both cases.
    ''' </summary>
    Public Function IO_Comprimi(ByVal nomefile As String, ByVal foldertemp As String) As Boolean
        Dim oretemp As String
        oretemp = My.Computer.FileSystem.GetTempFileName()
        Dim appoggio As String = ""
        If File.Exists(nomefile) Then
            FileCopy(nomefile, oretemp)
        Else
            ' GetTempFileName has already created the file, so it is removed when there is nothing
            ' to back up, and no .back file is written.
            File.Delete(oretemp)
            oretemp = ""
        End If

        Dim comprimi = Zip.Comprimi(foldertemp, "*.*", nomefile, False, appoggio, Nothing, False)
        If Not comprimi Then
            MsgBox(My.Resources.Progetto_BLOCCATO + appoggio, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
        Else
            If oretemp <> "" Then
                FileCopy(oretemp, nomefile + ".back")
            End If
        End If
        If oretemp <> "" Then
            File.Delete(oretemp)
        End If
        Return comprimi
    End Function
    Public Function IO_Comprimi() As Boolean
        Return IO_Comprimi(pNomeFileCorrente, Me.foldertemp)
    End Function
    Public Sub IO_SalvaFast()
        ' On Error Resume Next lets every failing step below be skipped silently, so this method
        ' never reports an error to its caller.
        On Error Resume Next

        Dim nomefile As String
        nomefile = System.IO.Path.Combine(foldertemp, "datipannellofotovoltaico.xml")
        If AvviatoDaEsterno Then
            nomefile = Me.pNomeFileCorrente
        End If
        ' The project image is saved into the temp folder, so it is zipped along with the XML.
        CtrDatiProgetto1.CtrImmagine1.CartellaImmagine = foldertemp
        CtrDatiProgetto1.CtrImmagine1.Registra()

        Registra()
        Dim nomefileAppoggio As String
        nomefileAppoggio = istanzaPhv.nomeFile
        ' The instance's own file name is swapped only for the duration of Salva and then
        ' restored.
        istanzaPhv.nomeFile = nomefile
        istanzaPhv.Salva()
        istanzaPhv.nomeFile = nomefileAppoggio
    End Sub
    ''' <summary>
    ''' Tells a plain XML project apart from a zipped one by the first node of the file. A file
    ''' starting with the XML declaration is copied as the data XML; anything else is unzipped into
    ''' foldertemp, and only that branch clears pNuovo.
    ''' </summary>
    Public Sub IO_Decomprimi()
        Dim miostream As New IO.StreamReader(pNomeFileCorrente)
        Dim miotxtreader As New Xml.XmlTextReader(miostream)
        ' With no resolver, the reader does not fetch external resources named in the file.
        miotxtreader.XmlResolver = Nothing
        miotxtreader.WhitespaceHandling = Xml.WhitespaceHandling.None
        ' A fresh reader sits before any node with an empty Name, so one Read moves it onto the
        ' first node.
        If miotxtreader.Name = "" Then
            miotxtreader.Read()
        End If
        If miotxtreader.Name = "xml" Then
            FileCopy(pNomeFileCorrente, System.IO.Path.Combine(foldertemp, "datipannellofotovoltaico.xml"))
            miotxtreader.Close()
            miostream.Close()
        Else
            miotxtreader.Close()
            miostream.Close()
            Zip.Decomprimi(foldertemp, ".slry", pNomeFileCorrente, False, False, Nothing)
            pNuovo = False
        End If
    End Sub
#End Region

End Class
End Namespace
