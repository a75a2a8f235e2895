' Saves, opens, packs and unpacks a sustainability project, and builds the form's side panels.
' Saving first commits the open panel and writes prog, edificio and ilProgetto as three XML files
' in folderTemp. It then copies the "pareti", "solai" and "finestre" archive files beside them and
' packs the whole folder into the .SntX file, adding a thumbnail and a text summary. Opening
' reverses this: it closes the current project, unpacks the archive into the same folder, reads
' the three XML files back and refreshes mode, caption and views. Each panel builder creates its
' control once, then rebinds and reloads it on every call.
Imports System.IO
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi
Imports TERMOLOG.Servizi
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Strumenti.Immagini
Imports TERMOLOG.Strumenti.Abilitazione
Imports System.Drawing

Imports Syncfusion.DocIO
Imports Syncfusion.Windows.Forms
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.Windows.Tools.Controls

Imports TERMOLOG.Strumenti

Partial Public Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm

    Private Const cmbILLUMINAZIONE As Integer = 18

#Region "Gestione IO"

    ''' <summary>
    ''' Returns False when the module is not enabled, in demo mode, when the save dialog is
    ''' cancelled or when the project file cannot be packed. Because of On Error Resume Next, a
    ''' failing write does not stop the steps that follow.
    ''' </summary>
    Private Function IO_Salva(Optional ChiediNome As Boolean = False, Optional PerEsportazione As Boolean = False) As Boolean
        '------------------------------------------------------------------------
        On Error Resume Next
        '------------------------------------------------------------------------

        If Not TERMOLOG.Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(E_MODULI_DALNOTIX.Green, False) Then Return False


        ' ModificaPendente pushes the edits of the last shown panel into the data objects before
        ' they are written below. It never assigns its result, so it returns False and saving goes
        ' on.
        If ModificaPendente() Then Exit Function


        ' In demo mode, or when the Green module is not enabled, the cursor is reset, the demo
        ' message is shown and the function ends with its default False.
        If Abilitazione_Test() Then
            Me.Cursor = Cursors.Arrow
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
            Exit Function
        End If

        ' A name is asked for when the project has never been saved, or when the caller passes
        ' ChiediNome, as a Save As does.
        If nomeFileSostenibilita = "" Or ChiediNome Then
            Dim SD As New SaveFileDialog
            SD.Title = "Seleziona il nome del progetto di Sostenibilità"
            SD.InitialDirectory = Folder_Progetti()
            SD.Filter = "SOSTENIBILITA (*.SntX)|*.SntX"
            SD.DefaultExt = ".SntX"
            SD.CheckPathExists = True
            SD.OverwritePrompt = True

            ' The dialog proposes the first free numbered name, e.g. "Sostenibilità 3.SntX" when
            ' numbers 1 and 2 already exist in the projects folder.
            SD.FileName = Path.GetFileName(IO_GetNextName(SD.InitialDirectory))

            If SD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                nomeFileSostenibilita = SD.FileName
            Else
                Exit Function
            End If
        End If

        If nomeFileSostenibilita = "" Then Exit Function

        ' These three files are written into folderTemp because IO_ComprimiProgettoCorrente packs
        ' that folder, and IO_Apri reads the same three paths back. Root element names must stay
        ' matched with the readers: prog is wrapped in "ProgettoCorrente" and edificio in
        ' "Edificio".
        Dim sw As New StreamWriter(ClGlobal.File_Progetto)
        Dim xw As New Xml.XmlTextWriter(sw)
        xw.WriteStartElement("ProgettoCorrente")
        prog.WriteXml(xw)
        xw.WriteEndElement()
        xw.Close()
        sw.Close()

        sw = New StreamWriter(ClGlobal.File_IG)
        xw = New Xml.XmlTextWriter(sw)
        xw.WriteStartElement("Edificio")
        edificio.WriteXml(xw)
        xw.WriteEndElement()
        xw.Close()
        sw.Close()

        'se al posto di questo creo un edificio per il programma è la stessa cosa...
        sw = New StreamWriter(Path.Combine(folderTemp, "Sostenibilita.xml"))
        xw = New Xml.XmlTextWriter(sw)
        ' No enclosing element is written for this file; ilProgetto.ReadXml in IO_Apri reads it as
        ' it is.
        ilProgetto.WriteXml(xw)
        xw.Close()
        sw.Close()

        ' Only for export, Ig1.IO_SalvaFast is also handed the File_IG path written just above.
        If PerEsportazione Then
            Ig1.IO_SalvaFast(ClGlobal.File_IG)
        End If
        Dim fileOrig As String = ""


        ' Archive files are copied into folderTemp\archivi so the packed project carries them. The
        ' True flag replaces copies from an earlier save, and a missing source file is skipped.
        Dim file2copy As String = clStrutture.nomeFile("pareti")
        If File.Exists(file2copy) Then
            File.Copy(file2copy, Path.Combine(ClGlobal.folderTemp, "archivi\" & Path.GetFileName(file2copy)), True)
        End If

        file2copy = clStrutture.nomeFile("solai")
        If File.Exists(file2copy) Then
            File.Copy(file2copy, Path.Combine(ClGlobal.folderTemp, "archivi\" & Path.GetFileName(file2copy)), True)
        End If
        file2copy = clStruttureS.nomeFile("finestre")
        If File.Exists(file2copy) Then
            File.Copy(file2copy, Path.Combine(ClGlobal.folderTemp, "archivi\" & Path.GetFileName(file2copy)), True)
        End If

        ' If packing fails, the function ends with False: no thumbnail is written and Modificato
        ' stays set, so the project still counts as changed.
        If Not IO_ComprimiProgettoCorrente() Then Exit Function

        ' The thumbnail name keeps the whole project file name, e.g. "Casa.SntX" gives
        ' "Casa.SntX.jpg" in the thumbnails folder.
        Dim FileThumb As String = Path.Combine(Folder_Thumb(), Path.GetFileName(nomeFileSostenibilita) & ".jpg")


        ' The thumbnail source is chosen in order. First comes the project image, if set and
        ' present on disk. Next comes a thumb3d.bmp left in folderTemp. Otherwise an image is
        ' rendered through Ig1.D2DImpianto.SalvaJPG into that same path.
        If prog.Immagine <> "" AndAlso File.Exists(prog.Immagine) Then
            CreaThumbNail(prog.Immagine, DimensioneThumb(), FileThumb, 0)
        Else
            fileOrig = Path.Combine(ClGlobal.folderTemp, "thumb3d.bmp")

            ' The temporary source image is deleted after use, so a later save does not reuse a
            ' stale picture.
            If File.Exists(fileOrig) Then
                CreaThumbNail(fileOrig, DimensioneThumb(), FileThumb, 0)
                File.Delete(fileOrig)
            Else

                Ig1.D2DImpianto.SalvaJPG(fileOrig)
                CreaThumbNail(fileOrig, DimensioneThumb(), FileThumb, 0)
                File.Delete(fileOrig)

            End If
        End If

        'informazioni
        Dim FileThumbInfo As String = Path.Combine(Folder_Thumb(), Path.GetFileName(nomeFileSostenibilita) & ".txt")
        ' The companion text file holds "Comune - Indirizzo NCivico" and is overwritten on every
        ' save.
        File.WriteAllText(FileThumbInfo, prog.Comune & " - " & prog.Indirizzo & " " & prog.NCivico)

        ' rende disponibili tutti i files creati alla dogana allargata
        IO_PushFile(True)

        ' The caption is rebuilt here because the file name may have just been chosen in the
        ' dialog.
        Modo_AggiornaCaption()

        ' The dirty flag is cleared only after packing and thumbnails have completed.
        Modificato = False

        Return True

    End Function

    ''' <summary>
    ''' Returns the first path of the form "Sostenibilità N.SntX", N from 1 to 1000, that does not
    ''' exist in cartella. If all 1000 exist, the last tried name, with N = 1000, is returned.
    ''' </summary>
    Private Function IO_GetNextName(cartella As String) As String
        On Error Resume Next

        Dim s As String = ""

        For i As Integer = 1 To 1000
            s = IO.Path.Combine(cartella, String.Concat("Sostenibilità ", i.ToString, ".SntX"))
            If Not File.Exists(s) Then Exit For
        Next

        Return s

    End Function

    ''' <summary>
    ''' Closes the current project first; sceltoNo is passed ByRef to IO_Chiudi so the caller sees
    ''' its outcome. An empty fileName or "*" opens a file dialog. Cancelling returns False. A name
    ''' not ending in .sntx skips all loading yet still clears Modificato and returns True.
    ''' </summary>
    Public Function IO_Apri(Optional ByVal fileName As String = "", Optional ByRef sceltoNo As Boolean = False, Optional ByVal SkipDomanda As Boolean = False) As Boolean
        On Error Resume Next

        ' When IO_Chiudi returns False, the open is abandoned and the current project stays
        ' loaded.
        If Not IO_Chiudi(sceltoNo, SkipDomanda) Then Exit Function

        Dim f As String = fileName
        If fileName = "" OrElse fileName = "*" Then
            'scegli il file da caricare
            Dim OD As New OpenFileDialog
            OD.Title = "Seleziona il nome del progetto di sostenibilità da caricare"
            OD.InitialDirectory = TERMOLOG.Strumenti.Programma.Folder_Progetti()
            OD.Filter = "SOSTENIBILITÀ (*.SntX;)|*.SntX"

            OD.DefaultExt = ".SntX"
            OD.CheckPathExists = True
            OD.FileName = ""
            If OD.ShowDialog() = Windows.Forms.DialogResult.OK Then
                f = OD.FileName
            Else
                Return False
            End If
        End If

        If f = "" Then Exit Function

        ' The extension test is case-insensitive because the name is lowered first, so "x.SNTX" is
        ' accepted.
        If f.ToLower.EndsWith(".sntx") Then
            SplitContainerMain.Panel2Collapsed = True

            ' The name must be set before unpacking, because IO_DecomprimiProgettoCorrente reads
            ' nomeFileSostenibilita as its source archive.
            nomeFileSostenibilita = f

            ' The archive must be unpacked into folderTemp before the three XML files below can be
            ' read; an archive that unpacks no project file is not opened.
            File.Delete(ClGlobal.File_Progetto)
            IO_DecomprimiProgettoCorrente()
            ' The project file was deleted just before unpacking, so finding it now means this
            ' archive supplied it. Otherwise the form is reset with IO_Nuovo(True) and False is
            ' returned.
            If Not File.Exists(ClGlobal.File_Progetto) Then
                MsgBox(String.Format("Non riesco ad aprire il progetto {0}", f), vbInformation + vbOKOnly, "TERMOLOG")
                IO_Nuovo(True)
                Return False
            End If

            ' Fresh objects replace the previous ones before each read, so no data from the
            ' project that was just closed carries over.
            prog = New clProgetto(ClGlobal.folderTemp, False)

            Dim sr As New StreamReader(ClGlobal.File_Progetto)
            Dim xr As New Xml.XmlTextReader(sr)
            ' With XmlResolver set to Nothing, the reader does not fetch external resources such
            ' as DTDs referenced by the file; the two readers below do the same.
            xr.XmlResolver = Nothing
            prog.ReadXml(xr)
            xr.Close()
            sr.Close()

            edificio = New TERMOLOG.Archivi.Edificio.Edificio

            sr = New StreamReader(ClGlobal.File_IG)
            xr = New Xml.XmlTextReader(sr)
            xr.XmlResolver = Nothing
            edificio.ReadXml(xr)
            xr.Close()
            sr.Close()

            ilProgetto = New ProgettoSostenibilita.clSostenibilita

            sr = New StreamReader(Path.Combine(ClGlobal.folderTemp, "Sostenibilita.xml"))
            xr = New Xml.XmlTextReader(sr)
            xr.XmlResolver = Nothing
            ilProgetto.ReadXml(xr)
            xr.Close()
            sr.Close()

            ' A project with no report document, or one with zero chapters, gets a base report
            ' built by CreaRelazioneDiBase(True).
            If IsNothing(ilProgetto.docs2) OrElse
                ilProgetto.docs2.Capitoli.Count = 0 Then

                CreaRelazioneDiBase(True)

            End If

            ' The municipality is copied from the general data into the sustainability data.
            ' Calcolato is reset, so the loaded results count as not yet computed.
            ilProgetto.Comune = prog.Comune
            ilProgetto.Calcolato = False

            ' rende disponibili tutti i files creati alla dogana allargata
            IO_PushFile(False)

            ' Mode and caption are refreshed only after ilProgetto is loaded, because
            ' Modo_AggiornaCaption reads its Sostenibilita_TipoIntervento.
            Modo = E_MODO.E_PROGETTO_APERTO
            Modo_Cambia()
            Modo_AggiornaCaption()

            ctrProgetto.New_Load()

            ' The loaded building is handed to Ig1 before the archives are reconciled and the
            ' controls and view are refreshed.
            Ig1.pEdificio = edificio

            'verifica archivi
            IO_RiconciliaArchivio()
            Ig1.Edificio_AggiornaControlli()

            Ig1.Aggiorna(False)

        End If

        ' Loading sets many values through the panels, so the dirty flag is cleared only at the
        ' end.
        Modificato = False

        Return True

    End Function

    ''' <summary>
    ''' Creates the expected subfolders of folderTemp first, then unpacks the current .SntX archive
    ''' into it.
    ''' </summary>
    Public Sub IO_DecomprimiProgettoCorrente()
        On Error Resume Next

        IO_CreaSubDirectories(ClGlobal.folderTemp)

        TERMOLOG.Strumenti.Zip.Decomprimi(ClGlobal.folderTemp, ".SntX", nomeFileSostenibilita, False, False, Nothing)

    End Sub

    ''' <summary>
    ''' Packs every file in folderTemp into the project file and rotates two backups. Example for a
    ''' third save: the old .back (the first save) becomes .back.old. The copy taken before this
    ''' save (the second save) becomes .back. The .SntX then holds the third save. On failure, s2
    ''' names the locked file and the backups are left untouched.
    ''' </summary>
    Public Function IO_ComprimiProgettoCorrente() As Boolean
        On Error Resume Next

        ' GetTempFileName creates an empty file. When there is no earlier project to copy, that
        ' file is deleted and tmpfile is cleared, so no .back is written for a first save.
        Dim tmpfile As String = My.Computer.FileSystem.GetTempFileName()
        Dim s2 As String = ""

        Me.UseWaitCursor = True

        If IO.File.Exists(nomeFileSostenibilita) Then
            FileCopy(nomeFileSostenibilita, tmpfile)
        Else
            File.Delete(tmpfile)
            tmpfile = ""
        End If

        Dim success As Boolean = TERMOLOG.Strumenti.Zip.Comprimi(ClGlobal.folderTemp, "*.*", nomeFileSostenibilita, False, s2, Nothing, False)
        If Not success Then
            MsgBox(String.Format("Il file {0} è bloccato da qualche programma. Non riesco a salvare il progetto", s2), vbInformation + vbOKOnly, "TERMOLOG")

        Else
            'se arrivo qui ho almeno una copia sicura del progetto
            If File.Exists(nomeFileSostenibilita & ".back") Then
                FileCopy(nomeFileSostenibilita & ".back", nomeFileSostenibilita & ".back.old")
            End If

            If tmpfile <> "" Then
                FileCopy(tmpfile, nomeFileSostenibilita & ".back")
            End If

        End If

        ' The temporary copy is removed whether packing succeeded or not.
        If File.Exists(tmpfile) Then File.Delete(tmpfile)

        Me.UseWaitCursor = False

        Return success

    End Function

    ''' <summary>
    ''' Copies the municipality data from the archive into folderTemp, using prog.Comune in the form
    ''' given by controlloStringaDaRegistrare. It then refreshes the controls and the view with
    ''' Aggiorna(True).
    ''' </summary>
    Private Sub Importazione_ConcludiEdEsponi()
        On Error Resume Next
        Elementi.Comune.CopiaComune_DaArchivioaRelazione(ClGlobal.folderTemp, controlloStringaDaRegistrare(prog.Comune, False))
        Ig1.Edificio_AggiornaControlli()
        Ig1.Aggiorna(True)
    End Sub

#End Region


#Region "Gestione Modo"

    ''' <summary>
    ''' Both mode cases contain no statements, so the call only brackets the Select Case with
    ''' SuspendLayout and ResumeLayout.
    ''' </summary>
    Private Sub Modo_Cambia()
        On Error Resume Next

        SuspendLayout()

        Select Case Modo
            Case E_MODO.E_chiuso
                'nulla da fare
            Case E_MODO.E_PROGETTO_APERTO

        End Select

        ResumeLayout()


    End Sub


#End Region


#Region "Gestione varie"


    ''' <summary>
    ''' Does nothing when already in demo mode. For a trial key, it starts trial mode. If that
    ''' leaves the program in demo mode, it sets pSaltaDomanda and ends the process with
    ''' Application.Exit followed by End.
    ''' </summary>
    Private Sub Generale_controllaChiaveNelProgramma()
        On Error Resume Next

        If TERMOLOG.Strumenti.Programma.VersioneDEMO Then Exit Sub

        If IsProva() Then
            Programma.AvviaModalitaProva()
            If VersioneDEMO Then
                pSaltaDomanda = True
                Application.Exit()
                End
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the caption from the program name and " - Modulo GREEN", adding " (VERSIONE
    ''' DIMOSTRATIVA)" when Green is not enabled. When a file is open, its name is appended.
    ''' TipoIntervento 0 adds "[Nuova costruzione]" and any other value adds "[Ristrutturazione]".
    ''' </summary>
    Private Sub Modo_AggiornaCaption()
        On Error Resume Next

        Text = NomeProgrammaLite("") & " - Modulo GREEN" & IIf(TERMOLOG.Strumenti.AbilitazioneCache.Cache.AbilitatoGreen(True), "", " (VERSIONE DIMOSTRATIVA)")

        If nomeFileSostenibilita <> "" Then
            Text = Text & " - " & IO.Path.GetFileName(nomeFileSostenibilita)
            If ilProgetto.Sostenibilita_TipoIntervento = 0 Then
                Text = Text & " [Nuova costruzione]"

            Else
                Text = Text & " [Ristrutturazione]"
            End If
        End If

        Refresh()

    End Sub
    ''' <summary>
    ''' Chooses the control to commit from pLastPannello, the last panel shown, and calls its
    ''' Registra. Any other panel value commits nothing. Only ctrEdificio is tested for Nothing
    ''' before the call.
    ''' </summary>
    Private Function ModificaPendente() As Boolean
        On Error Resume Next

        'controlla se ci sono pannelli non registrati
        Select Case pLastPannello
            Case E_PANNELLI.E_PRG_DatiGenerali
                ctrProgetto.Registra()

            Case E_PANNELLI.E_EDIFICIO_geometria
                If Not ctrEdificio Is Nothing Then
                    ctrEdificio.Registra()
                End If

            Case E_PANNELLI.E_EDIFICIO_AltriDati
                ctrEdificioAltriDati.Registra()

            Case E_PANNELLI.E_INVOLUCRO_LOCALE
                ctrInvLocale.Registra()

            Case E_PANNELLI.E_INVOLUCRO_PARETI
                ctrInvParete.Registra()

            Case E_PANNELLI.E_INVOLUCRO_APERTURA
                ctrInvApertura.Registra()

            Case E_PANNELLI.E_INVOLUCRO_COPERTURA
                ctrInvCopertura.Registra()

            Case E_PANNELLI.E_INVOLUCRO_PAVIMENTO
                ctrInvPavimento.Registra()

            Case E_PANNELLI.E_INVOLUCRO_SOFFITTO
                ctrInvSoffitto.Registra()

            Case E_PANNELLI.E_GENERAZIONE_generazione
                ctrInvGeneratore.Registra()

            Case E_PANNELLI.E_GENERAZIONE_SolareTermico
                ctrInvSolareTh.Registra()

            Case E_PANNELLI.E_GENERAZIONE_solareFotovoltaico
                ctrInvSolareFv.Registra()

            Case E_PANNELLI.E_UTILIZZATORI_Colonnine
                ctrInvColonnine.Registra()

            Case E_PANNELLI.E_UTILIZZATORI_Illuminazione
                ctrInvIlluminazione.Registra()

            Case E_PANNELLI.E_COMMENTO
                ctrInvCommento.Registra()

            Case E_PANNELLI.E_IMMAGINE
                ctrInvImmagine.Registra()

            Case Else
                'non fare nulla se non c'è progetto caricato
        End Select

    End Function

    ''' <summary>
    ''' True in demo mode or when the Green module is not enabled. IO_Salva uses it to refuse
    ''' saving.
    ''' </summary>
    Private Function Abilitazione_Test() As Boolean

        Return VersioneDEMO OrElse Not AbilitatoGreen(True)

    End Function

#End Region

#Region "Gestione Pannello Aiuto"

    ''' <summary>
    ''' The help control is created once, hidden, docked into PanelRightControlli and brought to
    ''' front. New_Load runs on every call.
    ''' </summary>
    Private Sub AIUTO_CreaControllo()
        On Error Resume Next

        If ctrAiuto1 Is Nothing Then
            ctrAiuto1 = New ctrAiuto
            ctrAiuto1.CreateControl()
            ctrAiuto1.Visible = False
            ctrAiuto1.Dock = DockStyle.Fill
            Me.PanelRightControlli.Controls.Add(ctrAiuto1)
            ctrAiuto1.BringToFront()
        End If

        ctrAiuto1.New_Load()

    End Sub

#End Region

#Region "Gestione Pannello Selezione Progetti"
    ''' <summary>
    ''' Unlike the side panels, the project selector is added to the form itself, so it covers the
    ''' whole window. The SistemaInterfaccia call then shows it and hides the toolbar.
    ''' </summary>
    Private Sub SelezionaProgetti_CreaControllo()
        On Error Resume Next

        If ctrSelezionaProgetti Is Nothing Then
            ctrSelezionaProgetti = New ctrProgettiNew
            ctrSelezionaProgetti.CreateControl()
            ctrSelezionaProgetti.Dock = DockStyle.Fill
            Me.Controls.Add(ctrSelezionaProgetti)
            ctrSelezionaProgetti.BringToFront()
        End If


        ctrSelezionaProgetti.New_Load()

        SelezionaProgetti_SistemaInterfaccia(True)

    End Sub

    ''' <summary>
    ''' Requires ctrSelezionaProgetti to exist, as created by SelezionaProgetti_CreaControllo. The
    ''' selector and the toolbar always take opposite visibility.
    ''' </summary>
    Private Sub SelezionaProgetti_SistemaInterfaccia(visibile As Boolean)
        'mia procedura
        SuspendLayout()


        ctrSelezionaProgetti.Visible = visibile

        PanelToolbar.Visible = Not visibile

        ResumeLayout()
    End Sub

#End Region


#Region "Gestione Pannello Generale"

#End Region

#Region "Gestione Pannello EDIFICIO"

    ''' <summary>
    ''' Same pattern as the other panel builders: the control is created, coloured, docked and
    ''' brought to front only once, while New_Load runs on every call.
    ''' </summary>
    Private Sub Edificio_CreaControllo()
        On Error Resume Next

        If ctrEdificio Is Nothing Then
            ctrEdificio = New ctrDatiEdificio
            ctrEdificio.CreateControl()
            ctrEdificio.BackColor = pColorePannelli2
            ctrEdificio.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrEdificio)
            ctrEdificio.BringToFront()
        End If

        ctrEdificio.New_Load()

    End Sub

    Private Sub Edificio_Altro_CreaControllo()
        On Error Resume Next

        If ctrEdificioAltriDati Is Nothing Then
            ctrEdificioAltriDati = New ctrDatiEdificio_AltriDati
            ctrEdificioAltriDati.CreateControl()
            ctrEdificioAltriDati.BackColor = pColorePannelli2
            ctrEdificioAltriDati.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrEdificioAltriDati)
            ctrEdificioAltriDati.BringToFront()
        End If

        ctrEdificioAltriDati.New_Load()

    End Sub

    ''' <summary>
    ''' Ig1 and the last selected structure are assigned on every call before New_Load, so a reused
    ''' control is rebound to the current selection and not to the one from its creation.
    ''' </summary>
    Private Sub LOCALE_CreaControllo()
        On Error Resume Next

        If ctrInvLocale Is Nothing Then
            ctrInvLocale = New ctrInvolucro_Locale
            ctrInvLocale.CreateControl()
            ctrInvLocale.BackColor = pColorePannelli2
            ctrInvLocale.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrInvLocale)
            ctrInvLocale.BringToFront()
        End If
        ctrInvLocale.ig1 = Ig1
        ctrInvLocale.Struttura = Ig1.selezione_GeUltimaStrutturaSelezionata
        ctrInvLocale.New_Load()

    End Sub

    Private Sub PARETE_CreaControllo()
        On Error Resume Next

        If ctrInvParete Is Nothing Then
            ctrInvParete = New ctrInvolucro_Parete
            ctrInvParete.CreateControl()
            ctrInvParete.BackColor = pColorePannelli2
            ctrInvParete.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrInvParete)
            ctrInvParete.BringToFront()
        End If
        ctrInvParete.Struttura = Ig1.selezione_GeUltimaStrutturaSelezionata
        ctrInvParete.ig1 = Ig1
        ctrInvParete.New_Load()

    End Sub

    Private Sub COPERTURA_CreaControllo()
        On Error Resume Next

        If ctrInvCopertura Is Nothing Then
            ctrInvCopertura = New ctrInvolucro_Copertura
            ctrInvCopertura.CreateControl()
            ctrInvCopertura.BackColor = pColorePannelli2
            ctrInvCopertura.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrInvCopertura)
            ctrInvCopertura.BringToFront()
        End If
        ctrInvCopertura.Struttura = Ig1.selezione_GeUltimaStrutturaSelezionata
        ctrInvCopertura.ig1 = Ig1
        ctrInvCopertura.New_Load()

    End Sub

    Private Sub PAVIMENTO_CreaControllo()
        On Error Resume Next

        If ctrInvPavimento Is Nothing Then
            ctrInvPavimento = New ctrInvolucro_Pavimento
            ctrInvPavimento.CreateControl()
            ctrInvPavimento.BackColor = pColorePannelli2
            ctrInvPavimento.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrInvPavimento)
            ctrInvPavimento.BringToFront()
        End If
        ctrInvPavimento.Struttura = Ig1.selezione_GeUltimaStrutturaSelezionata
        ctrInvPavimento.ig1 = Ig1
        ctrInvPavimento.New_Load()

    End Sub

    Private Sub SOFFITTO_CreaControllo()
        On Error Resume Next

        If ctrInvSoffitto Is Nothing Then
            ctrInvSoffitto = New ctrInvolucro_Soffitto
            ctrInvSoffitto.CreateControl()
            ctrInvSoffitto.BackColor = pColorePannelli2
            ctrInvSoffitto.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrInvSoffitto)
            ctrInvSoffitto.BringToFront()
        End If
        ctrInvSoffitto.Struttura = Ig1.selezione_GeUltimaStrutturaSelezionata
        ctrInvSoffitto.ig1 = Ig1
        ctrInvSoffitto.New_Load()

    End Sub
    ''' <summary>
    ''' Same creation and rebinding steps as the envelope panels, applied to the generation control.
    ''' </summary>
    Private Sub CENTRALE_CreaControllo()
        On Error Resume Next

        If ctrInvGeneratore Is Nothing Then
            ctrInvGeneratore = New ctrGenerazione_generazione
            ctrInvGeneratore.CreateControl()
            ctrInvGeneratore.BackColor = pColorePannelli2
            ctrInvGeneratore.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrInvGeneratore)
            ctrInvGeneratore.BringToFront()
        End If
        ctrInvGeneratore.Struttura = Ig1.selezione_GeUltimaStrutturaSelezionata
        ctrInvGeneratore.ig1 = Ig1
        ctrInvGeneratore.New_Load()

    End Sub
    Private Sub SOLARETH_CreaControllo()
        On Error Resume Next

        If ctrInvSolareTh Is Nothing Then
            ctrInvSolareTh = New ctrGenerazione_SolareTermico
            ctrInvSolareTh.CreateControl()
            ctrInvSolareTh.BackColor = pColorePannelli2
            ctrInvSolareTh.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrInvSolareTh)
            ctrInvSolareTh.BringToFront()
        End If
        ctrInvSolareTh.Struttura = Ig1.selezione_GeUltimaStrutturaSelezionata
        ctrInvSolareTh.ig1 = Ig1
        ctrInvSolareTh.New_Load()

    End Sub
    Private Sub SOLAREFv_CreaControllo()
        On Error Resume Next

        If ctrInvSolareFv Is Nothing Then
            ctrInvSolareFv = New ctrGenerazione_Fotovoltaico
            ctrInvSolareFv.CreateControl()
            ctrInvSolareFv.BackColor = pColorePannelli2
            ctrInvSolareFv.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrInvSolareFv)
            ctrInvSolareFv.BringToFront()
        End If
        ctrInvSolareFv.Struttura = Ig1.selezione_GeUltimaStrutturaSelezionata
        ctrInvSolareFv.ig1 = Ig1
        ctrInvSolareFv.New_Load()

    End Sub
    ''' <summary>
    ''' This builder and the comment, image and lighting builders set the selection through Oggetto
    ''' rather than Struttura.
    ''' </summary>
    Private Sub COLONNINE_CreaControllo()
        On Error Resume Next

        If ctrInvColonnine Is Nothing Then
            ctrInvColonnine = New ctrUtilizzatore_Colonnina
            ctrInvColonnine.CreateControl()
            ctrInvColonnine.BackColor = pColorePannelli2
            ctrInvColonnine.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrInvColonnine)
            ctrInvColonnine.BringToFront()
        End If
        ctrInvColonnine.Oggetto = Ig1.selezione_GeUltimaStrutturaSelezionata
        ctrInvColonnine.ig1 = Ig1
        ctrInvColonnine.New_Load()

    End Sub

    Private Sub COMMENTO_CreaControllo()
        On Error Resume Next

        If ctrInvCommento Is Nothing Then
            ctrInvCommento = New ctrCommento
            ctrInvCommento.CreateControl()
            ctrInvCommento.BackColor = pColorePannelli2
            ctrInvCommento.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrInvCommento)
            ctrInvCommento.BringToFront()
        End If
        ctrInvCommento.Oggetto = Ig1.selezione_GeUltimaStrutturaSelezionata
        ctrInvCommento.ig1 = Ig1
        ctrInvCommento.New_Load()

    End Sub
    Private Sub immagine_CreaControllo()
        On Error Resume Next

        If ctrInvImmagine Is Nothing Then
            ctrInvImmagine = New ctrImmagine
            ctrInvImmagine.CreateControl()
            ctrInvImmagine.BackColor = pColorePannelli2
            ctrInvImmagine.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrInvImmagine)
            ctrInvImmagine.BringToFront()
        End If
        ctrInvImmagine.Oggetto = Ig1.selezione_GeUltimaStrutturaSelezionata
        ctrInvImmagine.ig1 = Ig1
        ctrInvImmagine.New_Load()

    End Sub

    Private Sub ILLUMINAZIONE_CreaControllo()
        On Error Resume Next
        If ctrInvIlluminazione Is Nothing Then
            ctrInvIlluminazione = New ctrUtilizzatore_Illuminazione
            ctrInvIlluminazione.CreateControl()
            ctrInvIlluminazione.BackColor = pColorePannelli2
            ctrInvIlluminazione.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrInvIlluminazione)
            ctrInvIlluminazione.BringToFront()
        End If
        ctrInvIlluminazione.Oggetto = Ig1.selezione_GeUltimaStrutturaSelezionata
        ctrInvIlluminazione.ig1 = Ig1
        ctrInvIlluminazione.New_Load()
    End Sub

    ''' <summary>
    ''' The opening panel follows the same steps: create once, then assign Struttura and ig1 before
    ''' New_Load.
    ''' </summary>
    Private Sub APERTURA_CreaControllo()
        On Error Resume Next

        If ctrInvApertura Is Nothing Then
            ctrInvApertura = New ctrInvolucro_Apertura
            ctrInvApertura.CreateControl()
            ctrInvApertura.BackColor = pColorePannelli2
            ctrInvApertura.Dock = DockStyle.Fill
            PanelRightControlli.Controls.Add(ctrInvApertura)
            ctrInvApertura.BringToFront()
        End If
        ctrInvApertura.Struttura = Ig1.selezione_GeUltimaStrutturaSelezionata
        ctrInvApertura.ig1 = Ig1
        ctrInvApertura.New_Load()

    End Sub

#End Region

End Class
