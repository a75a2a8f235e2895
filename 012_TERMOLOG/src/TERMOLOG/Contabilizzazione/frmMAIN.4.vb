' Handles the file lifecycle of an accounting project in the main form: saving, opening, creating
' and closing it, emptying the temp folder and showing documents. IO_Nuovo and IO_Apri both call
' IO_Chiudi first. IO_Chiudi asks whether to save the open project and calls IO_Salva, which
' refuses to save if ModificaPendente cannot commit the edits in the visible panels. The shared
' form fields nomeFileCondo, ilCondo, Modo and Modificato carry the project state between these
' methods. Construction, closing and keyboard shortcuts for the form are also set up here.
Imports System.IO
Imports System.Xml
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms
Imports WebServiceRalvaLin
Imports DevComponents.DotNetBar
Imports System.ComponentModel
Imports TERMOLOG.Contabilizzazione


Namespace TERMOLOG.Contabilizzazione

Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "GESTIONE GENERALE DEL FILE"

    ''' <summary>
    ''' Returns True only when the project was written; it returns False on pending panel edits that
    ''' fail, in demo mode, on a cancelled dialog or on a write error. With ChiediNome True it asks
    ''' for a file name even when one is already set, which gives save-as behaviour.
    ''' </summary>
    Private Function IO_Salva(Optional ByVal ChiediNome As Boolean = False) As Boolean
        ' Errors do not throw here; they are read back through Err.Number after the XML write.
        On Error Resume Next
        Generale_controllaChiaveNelProgramma()

        ' Pending edits in the visible panels of the current tab are committed into ilCondo first,
        ' so the file gets the latest values; if a panel refuses, nothing is saved.
        If Not ModificaPendente() Then Return False

        ''''' DEMO '''''
        If Abilitazione_Test() Then
            ' Exit Function leaves the Boolean result at its default, so a demo save reports
            ' False.
            Me.Cursor = Cursors.Arrow
            Programma.MessaggioDEMO("")
            Exit Function
        End If

        ' An empty nomeFileCondo marks a project that has never been saved, so the dialog is shown
        ' in that case too.
        If nomeFileCondo = "" Or ChiediNome = True Then
            Dim sfd As New SaveFileDialog
            sfd.Title = "Seleziona il nome del progetto di contabilizzazione"
            sfd.InitialDirectory = Folder_Progetti()
            sfd.Filter = "CONTABILIZZAZIONE (*.CntX)|*.CntX"
            sfd.DefaultExt = ".CntX"
            sfd.CheckPathExists = True
            sfd.OverwritePrompt = True
            ' IO_GetNextName is asked for a suggested name in the projects folder, and only its
            ' file-name part is used for the dialog.
            sfd.FileName = Path.GetFileName(IO_GetNextName(sfd.InitialDirectory))

            If sfd.ShowDialog() = DialogResult.OK Then
                nomeFileCondo = sfd.FileName
            Else
                Return False
            End If

        End If
        If nomeFileCondo = "" Then Return False

        ' Err is cleared just before writing, so the check that follows reports only failures from
        ' opening, writing or closing the file.
        Err.Clear()
        Dim myWriter As New StreamWriter(nomeFileCondo)
        Dim xtmWriter As New XmlTextWriter(myWriter)

        ' The project XML is wrapped in a Progetto10200 root element, which IO_Apri expects with
        ' ReadStartElement.
        xtmWriter.WriteStartElement("Progetto10200")
        ilCondo.WriteXml(xtmWriter)
        xtmWriter.WriteEndElement()

        xtmWriter.Close()
        myWriter.Close()
        ' A failure shows the error text and returns before the thumbnail, the recent-files list
        ' and the Modificato flag are touched, so the project still counts as unsaved.
        If Err.Number <> 0 Then
            MsgBox(String.Format("Non sono riuscito a salvare il progetto. {0}{1}{2} ", vbCrLf, vbCrLf, Err.Description), MsgBoxStyle.Critical, cTxtAttenzione)
            Return False
        End If

        '' -- Creiamo il thumbnail!! e il file del Progetto
        Dim FileThumb As String = Path.Combine(Folder_Thumb, Path.GetFileName(nomeFileCondo) & ".jpg")
        ' The project image is decoded and saved to a fixed temp.jpg, shrunk into Folder_Thumb
        ' under the project file name plus .jpg, and the temp file is then removed.
        Dim TempImmagine As String = Path.Combine(Global.My.Computer.FileSystem.SpecialDirectories.Temp, "temp.jpg")
        Dim imm As Image = Immagini.DecodeImage(ilCondo.Immagine)
        imm.Save(TempImmagine)
        Immagini.CreaThumbNail(TempImmagine, DimensioneThumb(), FileThumb, 0)
        If File.Exists(TempImmagine) Then File.Delete(TempImmagine)

        ' A .txt file next to the thumbnail holds ilCondo.ToString for the same project name.
        Dim FileTesto As String = Path.Combine(Folder_Thumb, Path.GetFileName(nomeFileCondo) & ".txt")
        File.WriteAllText(FileTesto, ilCondo.ToString)
        '-------------------------------------------------


        IO_PushFile(True)
        btnRecenti_Aggiorna.RaiseClick(eEventSource.Code)
        Modo_AggiornaCaption()
        ' Modificato is cleared only after a complete save.
        Modificato = False
        Return True
    End Function

    ''' <summary>
    ''' Closes the current project through IO_Chiudi, and sceltoNo passes back whether the user
    ''' answered No there. An empty fileName or "*" opens a file dialog. A .CntX file is read
    ''' directly, while .RelX and .CerX files go through the import wizard. The function has no
    ''' explicit Return True, so callers get False even after a successful load.
    ''' </summary>
    Public Function IO_Apri(Optional ByVal fileName As String = "", Optional ByRef sceltoNo As Boolean = False) As Boolean
        On Error Resume Next
        Dim nome As String

        Generale_controllaChiaveNelProgramma()

        Me.ApplicationButton1.ClosePopup()

        ' If the user cancels the save prompt, the current project stays loaded and nothing is
        ' opened.
        If Not IO_Chiudi(sceltoNo) Then Return False

        nome = fileName
        If fileName = "" OrElse fileName = "*" Then
            Dim ofd As New OpenFileDialog
            ofd.Title = "Seleziona il nome del progetto di contabilizzazione da caricare"
            ofd.InitialDirectory = Folder_Progetti()
            ofd.Filter = "TERMOLOG (*.CntX;*.RelX;*.CerX)|*.CntX;*.RelX;*.CerX|CONTABILIZZAZIONE (*.CntX)|*.CntX|PROGETTISTA (*.RelX)|*.RelX|CERTIFICATORE (*.CerX)|*.CerX"
            ofd.DefaultExt = ".CntX"
            ofd.CheckPathExists = True
            ofd.FileName = ""
            If ofd.ShowDialog() = DialogResult.OK Then
                nome = ofd.FileName
            Else
                Return False
            End If
        End If
        If nome = "" Then Return False

        ' Only the extension decides the path: .cntx files are deserialised, and any other chosen
        ' file is handed to the wizard.
        If nome.ToLower().EndsWith(".cntx") Then
            ' The current project is kept so it can be restored if reading the new file fails part
            ' way.
            Dim precedente As TERMOLOG.Archivi.Contabilizzazione.Condominio = ilCondo
            ilCondo = New TERMOLOG.Archivi.Contabilizzazione.Condominio
            Err.Clear()

            Dim myReader As New StreamReader(nome)
            Dim xtmReader As New XmlTextReader(myReader)
            ' DTD processing is turned off for the project file reader.
            xtmReader.DtdProcessing = DtdProcessing.Prohibit

            ' ReadStartElement throws if the root is not Progetto10200, which Resume Next turns
            ' into the Err.Number check below.
            xtmReader.ReadStartElement("Progetto10200")
            ilCondo.ReadXml(xtmReader)
            xtmReader.ReadEndElement()

            xtmReader.Close()
            myReader.Close()
            If Err.Number <> 0 Then
                MsgBox(String.Format("Non sono riuscito ad aprire il progetto. {0}{1}{2} ", vbCrLf, vbCrLf, Err.Description), MsgBoxStyle.Critical, cTxtAttenzione)
                ' On failure the previous project comes back and nomeFileCondo keeps its old
                ' value, so the form still shows a consistent project.
                ilCondo = precedente
                Return False
            End If

            nomeFileCondo = nome

            ' Unlike IO_Salva, the recent-files entry is pushed with False here.
            IO_PushFile(False)
            btnRecenti_Aggiorna.RaiseClick(eEventSource.Code)
            Modo = frmMAIN.E_MODO.E_PROGETTO_APERTO
            Modo_Cambia()
            Modo_AggiornaCaption()
            Modificato = False
        Else
            ' The wizard converts the chosen file into ilCondo. On OK the tree is rebuilt and the
            ' condominium node selected, and Modificato is set True because the imported data
            ' exists only in memory until it is saved as .CntX.
            Modificato = False
            Dim wz As New frmWizard(frmWizard.E_QUALE.EPIX, nome)
            wz.Owner = Me
            If wz.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Modo_Cambia()
                Modo_AggiornaCaption()

                TABCondominio.RaiseClick(eEventSource.Code)
                CtrAlbero1.Aggiorna()
                CtrAlbero1.AggiornaFast()
                Modificato = True
                CtrAlbero1.SelezioneElemento(ilCondo.GUID)
            End If
            wz.Dispose()
        End If
    End Function

    ''' <summary>
    ''' Creates an empty Condominio after IO_Chiudi lets the current project go. It may run the
    ''' start wizard, which can ask to reopen a recent file, and may chain into an import. It
    ''' returns False only when closing was refused.
    ''' </summary>
    Public Function IO_Nuovo(Optional ByVal SaltaWizard As Boolean = False) As Boolean
        On Error Resume Next
        Generale_controllaChiaveNelProgramma()

        Dim NOMEDAVERIFICARE As String
        Dim continua As Boolean = False

        If IO_Chiudi(continua) Then
            ilCondo = New TERMOLOG.Archivi.Contabilizzazione.Condominio
            ' pWizardone and pImportaTRM are one-shot flags: each is reset after its action runs,
            ' so later calls behave normally.
            If pWizardone Then
                Contabilizzazione_CaricaWizard()
                pWizardone = False
            End If

            ' An import request skips the start wizard, and the import is started below once the
            ' empty project is in place.
            If pImportaTRM Then SaltaWizard = True
            NOMEDAVERIFICARE = ""
            Modo = frmMAIN.E_MODO.E_PROGETTO_APERTO
            If Programma.Get_WizardContabilizzazione() Then
                If Not SaltaWizard Then
                    Using wz As New frmWizard()
                        ' The most recent .cntx file is offered to the wizard as lastfile. On
                        ' return, "*" means the user wants to pick a file, and any other path is
                        ' reopened only if CaricaUltimoFile is set and the file exists.
                        Dim fr As TERMOLOG.Strumenti.Archivi.FileRecenti = TERMOLOG.Strumenti.Archivi.ArchivioFileRecenti.GetFirstFile(".cntx", "")
                        If fr IsNot Nothing Then wz.lastfile = fr.FilePath
                        wz.Owner = Me
                        wz.ShowDialog()
                        If wz.lastfile <> "" Then
                            If wz.lastfile = "*" Then
                                NOMEDAVERIFICARE = wz.lastfile
                                ' Setting Modo to E_SHOW_LASTFILES makes the IO_Chiudi call inside
                                ' IO_Apri return True without asking to save the empty new
                                ' project.
                                Modo = frmMAIN.E_MODO.E_SHOW_LASTFILES
                            Else
                                If wz.CaricaUltimoFile Then
                                    If File.Exists(wz.lastfile) Then
                                        NOMEDAVERIFICARE = wz.lastfile
                                        Modo = frmMAIN.E_MODO.E_SHOW_LASTFILES
                                    End If
                                End If
                            End If
                        End If
                    End Using
                End If
            End If
            ' The new project has no file yet, so the first IO_Salva will ask for a name.
            nomeFileCondo = ""

            Modo_Cambia()
            Modo_AggiornaCaption()
            If pImportaTRM Then
                btnSuperTab_daEpiX.RaiseClick(eEventSource.Code)
                pImportaTRM = False
            End If
            Modificato = False
            If NOMEDAVERIFICARE <> "" Then
                ' A "*" value reaches IO_Apri as its open-dialog marker, while a path is loaded
                ' directly.
                IO_Apri(NOMEDAVERIFICARE, False)
            End If

            Return True

        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns True when the current project may be discarded. That is the case when no project is
    ''' open, when it was saved, or when the user chose No, which also sets sceltoNo. Cancel, a
    ''' refused rename or a failed save return False.
    ''' </summary>
    Private Function IO_Chiudi(Optional ByRef sceltoNo As Boolean = False) As Boolean
        On Error Resume Next

        Generale_controllaChiaveNelProgramma()

        sceltoNo = False


        ' Modes other than E_PROGETTO_APERTO have nothing to save, so no prompt is shown.
        If Modo <> E_MODO.E_PROGETTO_APERTO Then Return True

        Dim NOME As String
        If nomeFileCondo <> "" Then
            NOME = Path.GetFileName(nomeFileCondo)
        Else
            NOME = ilCondo.Nome
        End If

        ' The button flags add up to 3 (AbortRetryIgnore 2 plus OkCancel 1), which is the
        ' YesNoCancel value, so the box shows Yes, No and Cancel. Cancel falls to Case Else.
        Select Case MsgBox("Vuoi salvare il progetto corrente: [" & NOME & "]?", MsgBoxStyle.Information + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel, "TERMOLOG")
            Case MsgBoxResult.Yes
                ' A project still carrying an automatic name such as "Contabilizzazione 3.CntX" is
                ' first offered a rename, and cancelling that rename aborts the close.
                If IO_IlNomeDiDefault() Then
                    If Not IO_CambiaNomeProgetto() Then Return False
                End If
                If IO_Salva(False) Then
                    ' The temp folder is emptied only once the project is saved or discarded, so a
                    ' failed save keeps its working files.
                    IO_SvuotaTemp()
                    Return True
                Else
                    Return False
                End If
            Case MsgBoxResult.No
                sceltoNo = True
                IO_SvuotaTemp()
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Deletes every file in FolderTemp, then the xslt subfolder with its contents. When the
    ''' progress bar is visible it advances one step per file.
    ''' </summary>
    Private Sub IO_SvuotaTemp()
        On Error Resume Next

        ' The file list is taken once before deleting, so the loop does not depend on the folder
        ' changing while files are removed.
        Dim fili() As String = Directory.GetFiles(FolderTemp).Clone
        For Each fil As String In fili
            If ProgressBar.Visible Then ProgressBar.Increment(1) : StatusStrip1.Refresh()
            If File.Exists(fil) Then File.Delete(fil)
        Next
        If Directory.Exists(FolderTemp & "\xslt") Then
            fili = Directory.GetFiles(FolderTemp & "\xslt").Clone
            For Each fil As String In fili
                If ProgressBar.Visible Then ProgressBar.Increment(1) : StatusStrip1.Refresh()
                Application.DoEvents()
                If File.Exists(fil) Then File.Delete(fil)
            Next
            ' The recursive delete also removes any subfolders that the file loop did not touch.
            Directory.Delete(FolderTemp & "\xslt", True)
        End If

    End Sub

    ''' <summary>
    ''' Detects the automatic file name: the "Contabilizzazione " prefix (18 characters), then a
    ''' number, then a 5-character extension. For "Contabilizzazione 3.CntX" (24 characters) the
    ''' middle part is Substring(18, 24 - 23), which is "3", so the result is True.
    ''' </summary>
    Private Function IO_IlNomeDiDefault() As Boolean
        On Error Resume Next

        Dim nome As String = System.IO.Path.GetFileName(nomeFileCondo)
        If Not nome.StartsWith("Contabilizzazione ") Then Return False
        Dim aa As Integer = "Contabilizzazione ".Length
        If nome.Substring(0, aa) = "Contabilizzazione " _
            And IsNumeric(nome.Substring(aa, nome.Length - (aa + 5))) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Returns True when there is no file name yet, because there is nothing to rename. Otherwise
    ''' it asks for a new name in the same folder. It updates the caption and the recent files only
    ''' on OK, and returns False on cancel, which makes IO_Chiudi abort the close.
    ''' </summary>
    Private Function IO_CambiaNomeProgetto() As Boolean
        On Error Resume Next

        ''
        ' SE NON C'E' UN NOME PER IL FILE DELEGATO
        ' USCIAMO SUBITO!!
        If nomeFileCondo = "" Then Return True

        Dim sfd As New SaveFileDialog
        sfd.FileName = System.IO.Path.GetFileName(nomeFileCondo)
        sfd.InitialDirectory = System.IO.Path.GetDirectoryName(nomeFileCondo)
        sfd.Filter = "CONTABILIZZAZIONE (*.CntX)|*.CntX"

        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            nomeFileCondo = sfd.FileName
            Modo_AggiornaCaption()
            IO_PushFile(True)
            btnRecenti_Aggiorna.RaiseClick(eEventSource.Code)
            sfd = Nothing
            Return True
        Else
            sfd = Nothing
            Return False
        End If
    End Function

    ''' <summary>
    ''' Shows a finished document. The internal word processor is used when it is forced or when the
    ''' system Word option is off; otherwise the file is passed to the shell, which opens it with
    ''' its associated program.
    ''' </summary>
    Public Shared Sub ApriFile(ByVal nomeFilefinale As String, Optional ByVal ForzaAperturaSuWPInterno As Boolean = False, Optional ByVal BloccaStampa As Boolean = False)
        On Error Resume Next
        If ForzaAperturaSuWPInterno Then
            Dim wp As New Bralerex.WordProcessor.frmMain
            ' BloccaStampa makes the internal viewer read-only and disables printing.
            If BloccaStampa Then
                wp.textControl1.EditMode = TXTextControl.EditMode.ReadOnly
                wp.NonStampare = True
            Else
                wp.NonStampare = False
            End If
            wp.Nome = nomeFilefinale
            wp.ShowDialog()
            wp = Nothing
        Else
            If Not Programma.UsaWpSistema_WORD() Then
                Dim wp As New Bralerex.WordProcessor.frmMain
                ' The same lock applies in trial mode while Programma.NGP is 10 or lower.
                If Programma.IsProva And Programma.NGP <= 10 Then
                    wp.textControl1.EditMode = TXTextControl.EditMode.ReadOnly
                    wp.NonStampare = True
                Else
                    wp.NonStampare = False
                End If
                wp.Nome = nomeFilefinale
                wp.ShowDialog()
                wp = Nothing
            Else
                Process.Start(nomeFilefinale)
            End If
        End If
    End Sub


#End Region

#Region "GESTIONE PANNELLI"

#Region "GESTIONE GENERALE DEI PANNELLI"
    ''' <summary>
    ''' Commits pending edits for the ribbon tab being left. Only panels that are visible and
    ''' flagged Modificato are registered, in the order written. The first Registra that fails
    ''' selects that tab again and returns False, so later panels are not registered. The result is
    ''' True when nothing failed, including when there was nothing to commit.
    ''' </summary>
    Private Function ModificaPendente() As Boolean
        Generale_controllaChiaveNelProgramma()

        '******************************
        ' verifichiamo se ci sono modifiche da salvare sul pannello che stiamo lasciando
        '******************************
        If TabSelezionata Is TABCondominio Then
            'Condominio
            If CtrCondominio1.Visible Then If CtrCondominio1.Modificato Then If Not CtrCondominio1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            'Edificio
            If CtrEdificio1.Visible Then If CtrEdificio1.Modificato Then If Not CtrEdificio1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            'Appartamento
            If CtrAppartamento1.Visible Then If CtrAppartamento1.Modificato Then If Not CtrAppartamento1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            'Ambiente
            If CtrAmbiente1.Visible Then If CtrAmbiente1.Modificato Then If Not CtrAmbiente1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            'Radiatore
            If CtrRadiatore1.Visible Then If CtrRadiatore1.Modificato Then If Not CtrRadiatore1.Registra(False) Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
        End If
        If TabSelezionata Is TABTermoregolazione Then
            'Termoregolazione
            If CtrTermoregolazione1.Visible Then If CtrTermoregolazione1.Modificato Then If Not CtrTermoregolazione1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            'Distribuzione
            If CtrDistribuzione1.Visible Then If CtrDistribuzione1.Modificato Then If Not CtrDistribuzione1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            'Colonna
            If CtrColonna1.Visible Then If CtrColonna1.Modificato Then If Not CtrColonna1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            'TerminaleEmissione
            If CtrTerminaliDiPiano1.Visible Then If CtrTerminaliDiPiano1.Modificato Then If Not CtrTerminaliDiPiano1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
        End If
        If TabSelezionata Is TABContabilizzazione Then
            'Contabilizzazione
            If CtrContabilizzazione_DatiGenerali1.Visible Then If CtrContabilizzazione_DatiGenerali1.Modificato Then If Not CtrContabilizzazione_DatiGenerali1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            If CtrContabilizzazione_Contabilizzazione1.Visible Then If CtrContabilizzazione_Contabilizzazione1.Modificato Then If Not CtrContabilizzazione_Contabilizzazione1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            If CtrContabilizzazione_Vettore1.Visible Then If CtrContabilizzazione_Vettore1.Modificato Then If Not CtrContabilizzazione_Vettore1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            If CtrContabilizzazione_Generatore1.Visible Then If CtrContabilizzazione_Generatore1.Modificato Then If Not CtrContabilizzazione_Generatore1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            ' This control can be Nothing, so it is checked before its Visible property is read.
            If ctrContabilizzazione_Edificio1 IsNot Nothing Then
                If ctrContabilizzazione_Edificio1.Visible Then If ctrContabilizzazione_Edificio1.Modificato Then If Not ctrContabilizzazione_Edificio1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            End If
            If CtrContabilizzazione_UI1.Visible Then If CtrContabilizzazione_UI1.Modificato Then If Not CtrContabilizzazione_UI1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
        End If
        If TabSelezionata Is TABSpese Then
            'Spese
            If CtrStagione1.Visible Then If CtrStagione1.Modificato Then If Not CtrStagione1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            'Generatori
            If CtrStagione_Generatori1.Visible Then If CtrStagione_Generatori1.Modificato Then If Not CtrStagione_Generatori1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            'Vettori
            If CtrStagione_Vettori1.Visible Then If CtrStagione_Vettori1.Modificato Then If Not CtrStagione_Vettori1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            'Contatori e Calibratori
            If CtrStagione_UI1.Visible Then If CtrStagione_UI1.Modificato Then If Not CtrStagione_UI1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            'ComplessiContatori
            If CtrStagione_UI_Collettivi1.Visible Then If CtrStagione_UI_Collettivi1.Modificato Then If Not CtrStagione_UI_Collettivi1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
            'TuttiContatori/Calibratori
            If CtrStagione_TutteUI1.Visible Then If CtrStagione_TutteUI1.Modificato Then If Not CtrStagione_TutteUI1.Registra() Then RibbonControl1.SelectedRibbonTabItem = TabSelezionata : Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Hides every content panel, so the caller can then show just the one it needs. The last four
    ''' panels can be Nothing and are checked first.
    ''' </summary>
    Private Sub SpegniTuttiIPannelli()
        'SPEGNI TUTTI I PANNELLI 
        PanelCondominio.Visible = False
        PanelEdificio.Visible = False
        PanelAppartamento.Visible = False
        PanelAmbiente.Visible = False
        PanelRadiatori.Visible = False

        PanelSpese.Visible = False

        PanelContabilizzazione.Visible = False
        PanelContabilizzazione_Contabilizzazione.Visible = False
        PanelContabilizzazione_UI.Visible = False
        PanelContabilizzazione_Millesimi.Visible = False
        PanelVettore.Visible = False
        PanelGeneratore.Visible = False

        PanelStagione_TutteUI.Visible = False
        PanelStagione.Visible = False
        PanelStagione_Generatori.Visible = False
        PanelStagione_LocaliCollettivi.Visible = False
        PanelStagione_UI.Visible = False
        PanelStagione_Vettori.Visible = False
        PanelSpese.Visible = False

        PanelTermoregolazione.Visible = False
        PanelTermoregolazione_Risultati.Visible = False
        PanelDistribuzione.Visible = False
        PanelColonna.Visible = False
        PanelTerminaleEmissione.Visible = False

        If PanelContabilizzazione_Edificio IsNot Nothing Then PanelContabilizzazione_Edificio.Visible = False
        If PanelContabilizzazione_Generatori IsNot Nothing Then PanelContabilizzazione_Generatori.Visible = False
        If PanelContabilizzazione_Vettori IsNot Nothing Then PanelContabilizzazione_Vettori.Visible = False

        If PanelStagioniVuote IsNot Nothing Then PanelStagioniVuote.Visible = False

    End Sub


#End Region
#End Region

#Region "INIZIALIZZAZIONE FORM"
    ''' <summary>
    ''' InitializeComponent must run first because the init routines use the designer controls. The
    ''' form publishes itself as formPrincipale only after initialisation has finished.
    ''' </summary>
    Public Sub New()
        ' INIZIALIZZAZIONE
        InitializeComponent()

        ' GESTIONE DEL VISUAL STYLE
        DevComponents.DotNetBar.BarUtilities.UseTextRenderer = IIf(Programma.isWinXP, False, True)

        init_controllaPresenzaChiaveAllAvvio()
        init_Variables()
        init_Form()

        formPrincipale = Me
    End Sub

    ''' <summary>
    ''' Closing is cancelled unless IO_Chiudi lets the project go. After that, the form's temp
    ''' folder is deleted, and the trial logout dialog is shown for trial builds that are not the
    ''' demo.
    ''' </summary>
    Private Sub frmMAIN_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        Dim continua As Boolean = False
        If IO_Chiudi(continua) Then
            'CHIUDIAMO GLI EVENTUALI TEMP DI XT, DOCTOR, PDF??
            If FolderTemp.ToLower <> "" Then
                ' The folder is deleted only when it lies under Folder_Temp2 and its name starts
                ' with temp_, so a temp path pointing elsewhere is never removed recursively.
                If FolderTemp.ToLower.StartsWith(Path.Combine(Programma.Folder_Temp2.ToLower, "temp_")) Then
                    If Directory.Exists(FolderTemp.ToLower) Then
                        If FolderTemp.ToLower.StartsWith(Programma.Folder_Temp2.ToLower()) Then
                            Directory.Delete(FolderTemp, True)
                        End If
                    End If
                End If
            End If

            If CtrContabilizzazione_Millesimi1 IsNot Nothing Then CtrContabilizzazione_Millesimi1.Dispose()
            If Programma.IsProva() AndAlso Not Programma.VersioneDEMO Then
                Err.Clear()
                Dim fr As New frmLogin
                fr.SettaProgramma(frmLogin._QualeProgramma.Termolog)
                fr.Owner = Me
                ' In a trial that is not the demo, the login form closes the trial for the
                ' customer code, and it can lead to the trial offer when RichiestaOfferta is set.
                fr.ChiudiProva(CodiceClienteStrongAncheInTrial())
                If fr.RichiestaOfferta Then OffertaTRIAL()
                fr.Dispose()
            End If
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Detaches the recent-files handler, so the control no longer calls into this form after it
    ''' has closed.
    ''' </summary>
    Private Sub frmMAIN_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'Chiudiamo le connessioni!!!!
        RemoveHandler ctrUltimiFiles.ApriFile, AddressOf CtrHome1_ApriFile
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts: Ctrl+L shares, Ctrl+F moves focus to help search, Ctrl+N creates a new
    ''' project, and F5 opens the accounting tab. Ctrl+F12 opens, Shift+F12 saves and Ctrl+Shift+F12
    ''' saves under a new name; the modifier tests keep these three apart.
    ''' </summary>
    Private Sub frmMAIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next

        Select Case e.KeyCode
            Case Keys.Escape

            Case Keys.L
                If e.Control Then
                    btnSuperTab_Condividi.RaiseClick()
                End If
            Case Keys.F
                If e.Control Then
                    Me.txtSearchForHelp.Focus()
                End If
            Case Keys.E
                ' Reachable only with Ctrl+Alt in a demo trial after fewer than three wrong
                ' entries. A matching code clears the demo flag and sets pProvaSb, and a wrong one
                ' counts another attempt.
                If e.Control And e.Alt And Programma.IsProva() And pnumProve < 3 And Programma.VersioneDEMO Then
                    Dim error_str As String = ""
                    error_str = InputBox("Digita il codice di sblocco temporaneo", "Codice")
                    If error_str = "" Then Exit Sub
                    Dim cod_unlock As String
                    cod_unlock = CStr(CLng(Now.Date.Day.ToString & Now.Date.Month.ToString & Now.Date.Year.ToString) * 2)
                    Programma.VersioneDEMO = (error_str <> cod_unlock)
                    pProvaSb = (error_str = cod_unlock)
                    If Programma.VersioneDEMO Then
                        MsgBox("Codice sbagliato", MsgBoxStyle.Information, cTxtAttenzione)
                        pnumProve = pnumProve + 1
                    End If
                End If
            Case Keys.N
                If e.Control Then IO_Nuovo()
            Case Keys.F5
                TABContabilizzazione.RaiseClick(eEventSource.Mouse)
            Case Keys.F12
                If e.Control And Not (e.Shift Or e.Alt) Then
                    btnSuperTab_Apri.RaiseClick(eEventSource.Code)
                End If
                If e.Shift And Not (e.Control Or e.Alt) Then
                    btnSuperTab_Salva.RaiseClick(eEventSource.Code)
                End If
                If e.Control And e.Shift And Not e.Alt Then
                    btnSupertab_SalvaConNome.RaiseClick(eEventSource.Code)
                End If

            ' Delete acts only while the tree has focus, and it is routed to the delete button of
            ' whichever ribbon tab is selected.
            Case Keys.Delete
                If CtrAlbero1.AdvTree1.Focused Then
                    If RibbonControl1.SelectedRibbonTabItem Is TABCondominio Then
                        btnCondominio_Elimina.RaiseClick(eEventSource.Code)
                    Else
                        If RibbonControl1.SelectedRibbonTabItem Is TABContabilizzazione Then
                            btnContabilizzazione_Elimina.RaiseClick(eEventSource.Code)
                        Else
                            If RibbonControl1.SelectedRibbonTabItem Is TABSpese Then
                                btnStagioni_Elimina.RaiseClick(eEventSource.Code)
                            Else
                                If RibbonControl1.SelectedRibbonTabItem Is TABTermoregolazione Then
                                    btnTermoReg_Elimina.RaiseClick(eEventSource.Code)
                                End If
                            End If
                        End If
                    End If
                End If
            Case Keys.C

            Case Keys.V

            Case Keys.X

            Case Keys.Enter


            Case Keys.Insert

        End Select

    End Sub


    Dim pnomefilehelpfast As String = "help_condominio.pdf"

    ''' <summary>
    ''' Declared WithEvents, so handlers in this class can bind to its events with Handles.
    ''' </summary>
    Private WithEvents BackgroundWorker2 As New BackgroundWorker
    ''' <summary>
    ''' Buttons are looked up by string key; the dictionary starts empty.
    ''' </summary>
    Private DizioPulsanti As Dictionary(Of String, ButtonItem) = New Dictionary(Of String, ButtonItem)

#End Region


End Class

End Namespace
