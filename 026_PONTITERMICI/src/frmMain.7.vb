' Drives the main form of the thermal-bridge module through its file life cycle: creating,
' opening, closing and saving a project, and switching the ribbon between the recent-files view
' and an open project. A project file is a zip archive that is unpacked into FolderTemp on open
' and rebuilt from that folder on save, with Globale.nomeFilePontiTermici and Globale.ilPonte
' holding the current path and model that every method reads. The child panels (drawing, project,
' calculation, print) are created lazily and reset on each open or new. Open and new always close
' the current project first through IO_Chiudi, and then call Modo_Cambia and Modo_AggiornaCaption
' once the model is loaded.
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports RensaTra
Imports System.IO
Imports Servizi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici

Partial Public Class frmMain
    Inherits RibbonForm

    ''' <summary>
    ''' Shows or hides the project tabs and enables the save buttons for the current Modo. It is
    ''' called explicitly after Modo is assigned. When the form was launched from the designer or
    ''' certifier tool, the new, open, save-as, share and recent-documents commands stay disabled,
    ''' so the user can only save the project that was handed in.
    ''' </summary>
    Private Sub Modo_Cambia()
        'AZIONI DA FARE QUANDO CAMBIA LA MODALITA

        On Error Resume Next

        Select Case Modo
            Case E_MODO.E_SHOW_LASTFILES
                TABHome.RaiseClick()

                TABRelazione.Visible = False
                TABDisegno.Visible = False
                TABStampa.Visible = False
                TABCalcolo.Visible = False

                btnSuperTab_Salva.Enabled = False
                btnSupertab_SalvaConNome.Enabled = False

                btnTop_Salva.Enabled = False
            Case E_MODO.E_PROGETTO_APERTO

                TABRelazione.Visible = True
                TABDisegno.Visible = True
                TABStampa.Visible = True
                TABCalcolo.Visible = True

                TABDisegno.RaiseClick()


                btnSuperTab_Salva.Enabled = True
                btnSupertab_SalvaConNome.Enabled = Not (pAvviatoDaProgettistaOCertificatore)
                btnSupertab_Nuovo.Enabled = Not (pAvviatoDaProgettistaOCertificatore)
                btnSuperTab_Apri.Enabled = Not (pAvviatoDaProgettistaOCertificatore)
                btnSuperTab_Condividi.Enabled = Not (pAvviatoDaProgettistaOCertificatore)
                recentDocsItemPane.Enabled = Not (pAvviatoDaProgettistaOCertificatore)

                btnTop_Salva.Enabled = True
        End Select

    End Sub
    ''' <summary>
    ''' Hides each panel that has already been created; null checks are needed because the panels
    ''' are built only on demand.
    ''' </summary>
    Private Sub SpegniTuttiIPannelli()
        If ctrCalcolo1 IsNot Nothing Then ctrCalcolo1.Visible = False
        If ctrStampa1 IsNot Nothing Then ctrStampa1.Visible = False
        If ctrProgetto1 IsNot Nothing Then ctrProgetto1.Visible = False
        If ctrDisegno1 IsNot Nothing Then ctrDisegno1.Visible = False
    End Sub
    ''' <summary>
    ''' Builds the caption from the program name, the module label and a demo suffix, then appends
    ''' the file name without its folder; for example a project at a path ending in Ponte.PntX adds
    ''' " - Ponte.PntX". The same text is copied to the ribbon title.
    ''' </summary>
    Private Sub Modo_AggiornaCaption()
        On Error Resume Next

        Me.Text = Programma.NomeProgrammaLite() + My.Resources._Modulo_PONTI_TERMICI + IIf(pVersioneDEMO, My.Resources._VERSIONE_DIMOSTRATIVA0, "")
        If Globale.nomeFilePontiTermici <> "" Then
            Me.Text = Me.Text & " - " & Path.GetFileName(Globale.nomeFilePontiTermici)
        End If

        Me.RibbonControl1.Text = Me.Text
        Me.RibbonControl1.TitleText = Me.Text

        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Returns True in test mode, in the demo version, or when the FEM thermal-bridge licence check
    ''' fails. When the licence is present, the function reaches its end without a Return and so
    ''' yields the default False.
    ''' </summary>
    Private Function Abilitazione_Test() As Boolean

        Generale_controllaChiaveNelProgramma()


        If pProvaSb Then Return True


        If Programma.VersioneDEMO Then Return True

        If Abilitazione.AbilitatoPontiTermiciFEM(True) = False Then

            Return True
        End If

    End Function
    ''' <summary>
    ''' Commits the edits of the active tab before another action runs. On the report tab a failed
    ''' Registra reselects that tab and returns False so the caller can stop; on the drawing tab
    ''' Fotografa is called first. Every other case returns True.
    ''' </summary>
    Private Function ModificaPendente() As Boolean
        On Error Resume Next

        Generale_controllaChiaveNelProgramma()

        If TabSelezionata Is TABRelazione Then
            If ctrProgetto1.Registra = False Then
                RibbonControl1.SelectedRibbonTabItem = TabSelezionata
                Return False
            End If

        End If

        If TabSelezionata Is TABDisegno Then
            If ctrDisegno1 IsNot Nothing Then
                ctrDisegno1.Fotografa()
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Entry point for other tools: it checks the cached licence and then delegates to
    ''' Programma.Termolog_AvviaPonti with the file name and the current database name.
    ''' </summary>
    Sub Termolog_AvviaPonti(Optional ByVal NomeFile As String = "")


        'SUB USATA DA ALTRI STRUMENTI PER AVVIARE PONTI TERMICI

        If Not AbilitazioneCache.Cache.AbilitatoPontiTermiciFEM(True) Then
            Exit Sub
        End If

        Programma.Termolog_AvviaPonti(NomeFile, "", Programma.Nome_db(), False)

    End Sub
    ''' <summary>
    ''' Adds the print panel docked to fill the form, on top of the existing controls; a second call
    ''' does nothing.
    ''' </summary>
    Private Sub Controlli_CreaStampa()
        'CREO IL CONTROLLO DI STAMPA, SE NON ESISTE

        On Error Resume Next

        If ctrStampa1 IsNot Nothing Then Exit Sub

        ctrStampa1 = New ctrStampa
        ctrStampa1.CreateControl()
        Me.Controls.Add(ctrStampa1)
        ctrStampa1.BringToFront()
        ctrStampa1.Dock = DockStyle.Fill

    End Sub
    ''' <summary>
    ''' The project panel copies the drawing panel's size, so the drawing panel must already exist.
    ''' Layout is suspended while it is added, and the drawing panel is then brought back to the
    ''' front so the new panel stays hidden behind it.
    ''' </summary>
    Private Sub Controlli_CreaProgetto()
        'CREO IL CONTROLLO PER IL PROGETTO, SE NON ESISTE

        On Error Resume Next

        If ctrProgetto1 IsNot Nothing Then Exit Sub

        ctrProgetto1 = New ctrProgetto
        ctrProgetto1.Visible = False
        ctrProgetto1.Dock = DockStyle.Fill

        ctrProgetto1.CreateControl()


        Me.SuspendLayout()

        ctrProgetto1.Location = New System.Drawing.Point(2000, 300)
        ctrProgetto1.Size = ctrDisegno1.Size

        Me.Controls.Add(ctrProgetto1)
        ctrDisegno1.BringToFront()

        ctrProgetto1.Visible = True

        Me.ResumeLayout()


    End Sub
    ''' <summary>
    ''' The drawing panel receives the database name right after creation so that it can resolve
    ''' materials from that database.
    ''' </summary>
    Private Sub Controlli_CreaDisegno()
        'CREO IL CONTROLLO DI DISEGNO, SE NON ESISTE

        On Error Resume Next

        If ctrDisegno1 IsNot Nothing Then Exit Sub

        ctrDisegno1 = New ctrDisegno
        Me.Controls.Add(ctrDisegno1)
        ctrDisegno1.CreateControl()
        ctrDisegno1.NomeDB = pNomeDB
        ctrDisegno1.BringToFront()
        ctrDisegno1.Dock = DockStyle.Fill

    End Sub
    ''' <summary>
    ''' Creates the calculation panel once, docked over the form; an existing instance is kept.
    ''' </summary>
    Private Sub Controlli_CreaCalcolo()
        'CREO IL CONTROLLO DI CALCOLO, SE NON ESISTE

        On Error Resume Next

        If ctrCalcolo1 IsNot Nothing Then Exit Sub

        ctrCalcolo1 = New ctrCalcolo
        ctrCalcolo1.CreateControl()
        ctrDisegno1.NomeDB = pNomeDB
        Me.Controls.Add(ctrCalcolo1)
        ctrCalcolo1.BringToFront()
        ctrCalcolo1.Dock = DockStyle.Fill

    End Sub
    ''' <summary>
    ''' Records the current file in the recent-files archive, except when the form was launched by
    ''' another tool. With aggiorna True, the modification time and the formatted address are taken
    ''' from the loaded model; otherwise they are read back from the file itself.
    ''' </summary>
    Private Sub IO_PushFile(aggiorna As Boolean)
        On Error Resume Next

        If pAvviatoDaProgettistaOCertificatore Then Exit Sub

        Dim fileRecente As New TERMOLOG.Strumenti.Archivi.FileRecenti
        fileRecente.FilePath = Globale.nomeFilePontiTermici
        If aggiorna Then
            fileRecente.DataModifica = Now
            fileRecente.Indirizzo = TERMOLOG.Strumenti.Archivi.FileRecenti.GetIndirizzoFormattato(Globale.ilPonte.Città.Nome, Globale.ilPonte.Città.Provincia, Globale.ilPonte.Città.Indirizzo, Globale.ilPonte.Città.NCivico)
            fileRecente.Tipo = TERMOLOG.Strumenti.Archivi.FileRecenti.TIPO_FILE.Ponti

        Else
            fileRecente.RecuperaInfoDaFile()
        End If

        TERMOLOG.Strumenti.Archivi.ArchivioFileRecenti.Pushfile(fileRecente)

    End Sub
    ''' <summary>
    ''' Opens a project and returns True only after the full reload has run; an empty, cancelled or
    ''' unresolved selection returns False. The order matters: the old project is closed, the
    ''' archive is unpacked into FolderTemp, the model is loaded from pontefem.xml, and only then
    ''' are layers, panels and graphic points rebuilt from it.
    ''' </summary>
    Private Function IO_Apri(Optional fileName As String = "", Optional saltaDomande As Boolean = False, Optional _guiddb As String = "") As Boolean

        On Error Resume Next

        Generale_controllaChiaveNelProgramma()

        Me.ApplicationButton1.ClosePopup()

        ' When launched from the designer or certifier tool, only an existing file passed in can
        ' be opened; otherwise the project list is shown instead.
        If pAvviatoDaProgettistaOCertificatore Then
            If fileName = "" Or Not File.Exists(fileName) Then
                btnQuick_Elenco.RaiseClick()
                Exit Function
            End If

        End If

        If IO_Chiudi(saltaDomande) = False Then
            Exit Function
        End If

        Dim ilFile As String = fileName
        If pAvviatoDaProgettistaOCertificatore Then


        Else
            If fileName = "" Then

                Dim ofdig As New OpenFileDialog
                ofdig.Title = My.Resources.Seleziona_il_ponte_termico_da_
                ofdig.InitialDirectory = Programma.Folder_Progetti
                ofdig.Filter = My.Resources.PONTI_TERMICI_PntX_PntX
                ofdig.DefaultExt = ".PntX"
                ofdig.CheckPathExists = True
                ofdig.FileName = ""

                If ofdig.ShowDialog = Windows.Forms.DialogResult.OK Then

                    ' A file other than .PntX is not a complete bridge project, so a helper dialog
                    ' must map it to a bridge file; an empty name from that dialog means cancel.
                    If ofdig.FileName.ToLower.EndsWith(".pntx") = False Then
                        'PERCHE NON E' IL FILE DEL PONTE COMPLETO
                        Dim frmApri As New frmApriDaRelxCerx
                        frmApri.nomeFile = ofdig.FileName
                        frmApri.ShowDialog()
                        If frmApri.nomeFile = "" Then
                            Return False
                        Else
                            ilFile = frmApri.nomeFilePonte
                        End If
                    Else
                        ilFile = ofdig.FileName
                    End If
                Else
                    Return False
                End If


            End If
        End If
        If ilFile = "" Then
            Exit Function

        End If

        ' The drawing is disabled and its entities cleared so that no stale geometry is shown or
        ' edited while the new model loads.
        ctrDisegno1.Enabled = False

        ctrDisegno1.ViewportLayout1.Entities.Clear()
        ctrDisegno1.ViewportLayout1.Invalidate()

        Globale.nomeFilePontiTermici = ilFile
        Globale.ilPonte = New PonteTermicoFEM
        Globale.iMaterialiDefault = New PonteTermicoFEM_DefaultMateriali
        CaricaDefaultMateriali()
        IO_DecomprimiProgettoCorrente()

        Dim ilFilePonte As String = Path.Combine(FolderTemp, "pontefem.xml")

        Globale.ilPonte.Carica(ilFilePonte)

        If pAvviatoDaProgettistaOCertificatore Then
            ' A GUID supplied by the calling tool overrides the one stored in the file, keeping
            ' the bridge linked to that tool's record.
            If pGUIDPerControllo <> "" Then Globale.ilPonte.GUID = pGUIDPerControllo
        End If
        IO_ApriDaDB(_guiddb)

        TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.NominaStrati(Globale.ilPonte, False)

        ' With saltaDomande set, the recent-files list is left unchanged.
        If Not saltaDomande Then IO_PushFile(False)

        btnRecenti_Aggiorna.RaiseClick()

        Modo = E_MODO.E_PROGETTO_APERTO

        ctrProgetto1.AvviatoDaProgettistaOCertificatore = pAvviatoDaProgettistaOCertificatore

        ctrDisegno1.Layers_Carica(FolderTemp)

        ctrProgetto1.New_Load()

        If ctrCalcolo1 IsNot Nothing Then ctrCalcolo1.nuovo()

        ctrDisegno1.Modificato = False
        Me.CtrErrori1.Visible = False

        ctrDisegno1.Undo_Clear()

        Modo_Cambia()

        Modo_AggiornaCaption()

        'AGGIUNGO I PUNTI GRAFICI CHE EVENTUALMENTE MANCANO
        TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.AggiungiPunti(Globale.ilPonte)
        TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.Ricalibra(Globale.ilPonte)

        ctrDisegno1.Editing = ctrDisegno.E_EDITING.Seleziona

        ctrDisegno1.zoomTutto()

        ctrDisegno1.Enabled = True

        If ctrStampa1 IsNot Nothing Then ctrStampa1.Reset()

        ' Clearing Modificato and recording the last write time marks this state as the saved
        ' baseline.
        Modificato = False
        pLastModifica = getLastWriteTime()
        Return True
    End Function
    ''' <summary>
    ''' Starts an empty project after closing the current one and loads climate data for the model:
    ''' from the linked database's municipality when launched by another tool, otherwise from the
    ''' default source.
    ''' </summary>
    Public Function IO_Nuovo(Optional SaltaWizard As Boolean = False) As Boolean

        On Error Resume Next

        Generale_controllaChiaveNelProgramma()

        If Not IO_Chiudi(False) Then Return False

        Globale.ilPonte = New PonteTermicoFEM
        Globale.iMaterialiDefault = New PonteTermicoFEM_DefaultMateriali
        pGUIDPerControllo = ""
        CaricaDefaultMateriali()

        If pAvviatoDaProgettistaOCertificatore Then
            Dim pathdb As String = String.Empty
            Dim provincia As Boolean = False

            Dim ilComune As String = clProgetto.getComune(pNomeDB, pathdb, provincia)
            TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.AggiornaDatiClimatici(Globale.ilPonte, provincia)

        Else

            TERMOLOG.Archivi.PontiTermici.PonteTermicoFEMHelper.AggiornaDatiClimatici(Globale.ilPonte)

        End If

        ' Waits, pumping window messages, until the dictionaries are loaded, because the wizard
        ' depends on them. The file name is cleared first so that a name set afterwards can only
        ' come from the wizard.
        If Programma.Get_WizardPonteFEM And Not SaltaWizard Then
            Do Until DizionariStabili
                Application.DoEvents()
            Loop

            Globale.nomeFilePontiTermici = ""
            AvviaWizard()
            ' An existing project opened from the wizard is kept as loaded.
            If Globale.nomeFilePontiTermici <> "" Then Return True
        End If

        If ctrDisegno1 IsNot Nothing Then
            ctrDisegno1.Stato = ctrDisegno.E_STATO.Rigenera
        End If


        Modo = E_MODO.E_PROGETTO_APERTO
        Globale.nomeFilePontiTermici = ""
        btnDisegno_Incolla_Proprietà.Text = My.Resources.Incolla_proprietà_del_material


        ' The drawing, project, calculation and print panels are all reset here, mirroring the
        ' reset steps of IO_Apri.
        ctrDisegno1.nuovo()

        ctrProgetto1.AvviatoDaProgettistaOCertificatore = pAvviatoDaProgettistaOCertificatore

        ctrProgetto1.New_Load()

        If ctrCalcolo1 IsNot Nothing Then ctrCalcolo1.nuovo()

        ctrDisegno1.Modificato = False
        Me.CtrErrori1.Visible = False
        ctrDisegno1.Undo_Clear()

        If ctrStampa1 IsNot Nothing Then ctrStampa1.Reset()

        Modo_Cambia()

        Modo_AggiornaCaption()

        TABDisegno.RaiseClick()

        Modificato = False
        Return True
    End Function
    ''' <summary>
    ''' Returns the full path of the linked database when launched by another tool, otherwise the
    ''' settings folder.
    ''' </summary>
    Private Function getPathDefault() As String
        On Error Resume Next

        If pAvviatoDaProgettistaOCertificatore Then
            Return Path.GetFullPath(pNomeDB)
        Else
            Return Programma.Folder_INI
        End If


    End Function
    ''' <summary>
    ''' Runs the new-project wizard, seeded with the municipality of a linked .rel database, the
    ''' default municipality from the general options, or a fixed fallback. OK replaces the model
    ''' with a clone of the wizard's bridge; Ignore starts a DXF import and Abort opens an existing
    ''' file instead.
    ''' </summary>
    Private Sub AvviaWizard()

        On Error Resume Next

        Dim aWiz As New frmWizard
        aWiz.AvviatoDaProgettistaOCertificatore = pAvviatoDaProgettistaOCertificatore
        aWiz.nomeDB = pNomeDB
        If pNomeDB <> "" AndAlso pNomeDB.ToLower.EndsWith(".rel") Then
            Dim pathdb As String = String.Empty
            Dim provincia As Boolean = False
            Dim Comune = clProgetto.getComune(pNomeDB, pathdb, provincia)

            aWiz.Comune = Comune
            aWiz.Provincia = pathdb
            aWiz.DatiClimaticiProvincia = provincia
        Else
            'new per gestirel'inserimento del default
            If Programma.opzioniGenerali.Comune.Comune <> "" Then
                aWiz.Comune = Programma.opzioniGenerali.Comune.Comune
                aWiz.Provincia = Programma.opzioniGenerali.Comune.Provincia
            Else
                aWiz.Comune = "Milano"
                aWiz.Provincia = "MI"
            End If
            aWiz.DatiClimaticiProvincia = False
        End If
        aWiz.Owner = Me

        If aWiz.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Globale.ilPonte = aWiz.PonteTermico.Clone
            Globale.iMaterialiDefault = New PonteTermicoFEM_DefaultMateriali
            CaricaDefaultMateriali()

            If pAvviatoDaProgettistaOCertificatore Then
                Dim nomeFile As String = Globale.ilPonte.Nome

                If nomeFile <> "" Then
                    Dim fold As String = Path.GetDirectoryName(FolderTemp)
                    Dim estensione As String = ""
                    ' Finds a free name next to the temp folder: index 0 tries the bare name, then
                    ' " 1", " 2" and so on up to 10000. For example, if Angolo.PntX and Angolo
                    ' 1.PntX both exist, the bridge is renamed Angolo 2.
                    For indice As Integer = 0 To 10000

                        If indice <> 0 Then estensione = " " & indice.ToString

                        nomeFile = Path.Combine(fold, Globale.ilPonte.Nome & estensione) & ".PntX"

                        If Not File.Exists(nomeFile) Then
                            Globale.ilPonte.Nome &= estensione
                            Exit For
                        End If
                    Next

                End If

            End If

        Else
            If aWiz.DialogResult = Windows.Forms.DialogResult.Ignore Then
                ctrDisegno1.Importa_DXF("")
            ElseIf aWiz.DialogResult = Windows.Forms.DialogResult.Abort Then
                IO_Apri()
            End If


        End If
    End Sub
    ''' <summary>
    ''' Returns True when nothing is open, or when the user saves successfully or discards the
    ''' changes; in both of those cases the temp folder is emptied. Only the Yes and No answers are
    ''' handled, so any other answer, or a failed rename or save, returns the default False and the
    ''' caller aborts.
    ''' </summary>
    Private Function IO_Chiudi(saltaDomande As Boolean) As Boolean

        On Error Resume Next

        Generale_controllaChiaveNelProgramma()
        If Modo <> E_MODO.E_PROGETTO_APERTO Then Return True
        Dim risp As MsgBoxResult

        If Not saltaDomande Then
            risp = MsgBox(My.Resources.Vuoi_salvare_il_progetto_corre & Globale.ilPonte.Nome & "]?", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore, "TERMOLOG")
        Else
            risp = MsgBoxResult.No
        End If

        Select Case risp
            Case MsgBoxResult.Yes
                ' A project still carrying the default name must be renamed before saving;
                ' cancelling the rename cancels the close.
                If IO_IlNomeDiDefault() Then
                    If IO_CambiaNomeProgetto() = False Then Return False

                End If
                If IO_Salva() Then
                    IO_SvuotaTemp()
                    Return True
                End If
            Case MsgBoxResult.No
                IO_SvuotaTemp()
                Return True
        End Select


    End Function
    ''' <summary>
    ''' Unpacks the current .PntX archive into FolderTemp, which is where every other step reads and
    ''' writes the project files.
    ''' </summary>
    Sub IO_DecomprimiProgettoCorrente()
        'può essere usata esternamente per avere una copia del file in Temp e poterlo ricostruire
        On Error Resume Next

        TERMOLOG.Strumenti.Zip.Decomprimi(FolderTemp, ".PntX", TERMOLOG.Archivi.Globale.nomeFilePontiTermici)


    End Sub
    ''' <summary>
    ''' Rebuilds the project archive from every file in FolderTemp and keeps one rolling backup. The
    ''' previous archive is copied to a temporary file first, because compression overwrites it.
    ''' </summary>
    Function IO_ComprimiProgettoCorrente() As Boolean

        On Error Resume Next

        Dim NomeFileBack As String = My.Computer.FileSystem.GetTempFileName

        Dim errore As String = ""
        Me.UseWaitCursor = True
        If IO.File.Exists(TERMOLOG.Archivi.Globale.nomeFilePontiTermici) Then
            FileSystem.FileCopy(TERMOLOG.Archivi.Globale.nomeFilePontiTermici, NomeFileBack)
        Else
            File.Delete(NomeFileBack)
            NomeFileBack = ""
        End If

        Dim esito As Boolean = TERMOLOG.Strumenti.Zip.Comprimi(FolderTemp, "*.*", TERMOLOG.Archivi.Globale.nomeFilePontiTermici, False, errore)

        If Not esito Then
            MsgBox(My.Resources.Non_è_possibile_salvare_il_pro & vbCr &
                   My.Resources.Verifica_di_non_aver_lasciato_ & errore _
                   , MsgBoxStyle.Information, "TERMOLOG")

        Else
            ' Only after a successful save, and only for standalone projects, is the older .back
            ' moved to .back.old and the pre-save copy written as the new .back. A failed save
            ' leaves both backups untouched.
            If pAvviatoDaProgettistaOCertificatore = False Then 'non devo salvare copie se non è un progetto normale
                If IO.File.Exists(TERMOLOG.Archivi.Globale.nomeFilePontiTermici & ".back") Then
                    FileSystem.FileCopy(TERMOLOG.Archivi.Globale.nomeFilePontiTermici & ".back", TERMOLOG.Archivi.Globale.nomeFilePontiTermici & ".back.old")
                End If

                If NomeFileBack <> "" Then
                    FileSystem.FileCopy(NomeFileBack, TERMOLOG.Archivi.Globale.nomeFilePontiTermici & ".back")
                End If
            End If
        End If

        ' The temporary copy is removed in every outcome, whether the save succeeded or failed.
        If File.Exists(NomeFileBack) Then
            File.Delete(NomeFileBack)
        End If

        Me.UseWaitCursor = False

        Return esito


    End Function


End Class
