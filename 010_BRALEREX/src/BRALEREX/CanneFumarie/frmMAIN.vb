' Handles the project-file lifecycle of the chimney-flue main window: new, open, save, close and
' the switch between the general-data and print tabs. A project is edited as loose files in
' FolderTemp. Saving writes ProgettoCannaFumaria.xml there and then packs the whole folder into
' the .CafX file named by nomeFileCannaFumaria. Opening unpacks the file back into FolderTemp and
' reads the XML into ilProgettoCanna. pModo records whether a project is open, and IO_Chiudi must
' succeed before a new or opened project replaces the current one.
Imports TERMOLOG.Strumenti.Abilitazione
Imports TERMOLOG.Archivi.Globale
Imports TERMOLOG.Strumenti.Stringhe
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Impostazioni
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.Unita_di_misura

Namespace TERMOLOG.CanneFumarie
Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm


    ''' <summary>
    ''' Packs FolderTemp into the project file and keeps two rolling backups. With On Error Resume
    ''' Next, a failing step is skipped rather than raised, so the Boolean from the Zip call is the
    ''' only failure signal.
    ''' </summary>
    Public Function IO_ComprimiProgettoCorrente() As Boolean
        On Error Resume Next
        Dim cur As Cursor = Cursor
        Cursor = Cursors.WaitCursor
        ' A GUID name keeps this pre-save copy from colliding with other temp files in
        ' Folder_Temp2.
        Dim pathbackup As String = IO.Path.Combine(Strumenti.Programma.Folder_Temp2, Guid.NewGuid.ToString & ".tmp")
        Dim strErr As String = ""
        ' The copy is taken before packing because packing writes over nomeFileCannaFumaria; a
        ' project that has never been saved has no file to copy.
        If IO.File.Exists(nomeFileCannaFumaria) Then
            FileCopy(nomeFileCannaFumaria, pathbackup)
        End If
        ProgressBar.Value = 0
        If Not ProgressBar.Visible Then ProgressBar.Visible = True
        StatusStrip1.Refresh()
        Dim ris As Boolean = Strumenti.Zip.Comprimi(FolderTemp, "*.*", nomeFileCannaFumaria, False, strErr, ProgressBar, False)
        If ris = False Then
            MsgBox("Non è possibile salvare il progetto." & vbCr & "Verifica di non aver lasciato aperto documenti o risultati di calcolo." & strErr, MsgBoxStyle.Information, "BRALEREX")
        Else
            ' Backups rotate only after a successful pack: the previous .back becomes .back.old,
            ' then the pre-save copy becomes .back. After two saves, .back holds the version
            ' before the latest save and .back.old the one before that.
            If IO.File.Exists(nomeFileCannaFumaria & ".back") Then
                FileCopy(nomeFileCannaFumaria & ".back", nomeFileCannaFumaria & ".back.old")
            End If
            If pathbackup <> "" Then
                If IO.File.Exists(pathbackup) Then FileCopy(pathbackup, nomeFileCannaFumaria & ".back")
            End If
        End If
        ' The temporary copy is removed whether or not packing succeeded.
        If IO.File.Exists(pathbackup) Then
            IO.File.Delete(pathbackup)
        End If
        Cursor = cur
        Return ris
    End Function

    ''' <summary>
    ''' pProvaSb short-circuits to success without writing anything. Otherwise the XML is written
    ''' only for a non-demo, enabled installation, but the pack at the end runs in every case that
    ''' gets past the prompt.
    ''' </summary>
    Public Function IO_Comprimi(chiamatoDaUtente As Boolean, Optional ConNome As Boolean = False) As Boolean
        On Error Resume Next
        If pProvaSb Then Return True
        If Not pProvaSb AndAlso (Not VersioneDEMO AndAlso AbilitatoCamini(True)) Then
            ' An automatic call asks first: Yes falls through to saving, No reports success
            ' without saving, and Cancel reports failure so the caller can stop.
            If Not chiamatoDaUtente Then
                Select Case MsgBox("Vuoi salvare il progetto corrente?", MsgBoxStyle.Information + MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore, "BRALEREX")
                    Case MsgBoxResult.Yes
                    Case MsgBoxResult.No
                        Return True
                    Case MsgBoxResult.Cancel
                        Return False
                End Select
            End If
            IO_SalvaFile()
            ProgressBar.Visible = False
            lblStatus.Visible = False
        End If

        If IO_ComprimiProgettoCorrente() Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns False only when the save prompt or the pack fails; in that case the temp files and
    ''' the file name stay as they were.
    ''' </summary>
    Private Function IO_Chiudi_Progetto() As Boolean
        Dim res As Boolean
        On Error Resume Next
        If pModo = E_MODO.E_PROGETTO_APERTO Then
            res = IO_Comprimi(False)
            If res = False Then Return False
            IO_SvuotaTemp()
        End If
        nomeFileCannaFumaria = ""
        Return True
    End Function

    Private Function IO_CheckPermessiIniziale() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Autosave is held off while the file is swapped, and every exit after this point releases it
    ''' again.
    ''' </summary>
    Private Function IO_Apri(Optional fileName As String = "") As Boolean
        Dim newnomefile As String
        On Error Resume Next
        IO_AutoSave_InibisciTemporaneo(True)
        ApplicationButton1.Expanded = False
        ' If the key check fails, the application ends inside this call.
        Generale_controllaChiaveNelProgramma()
        If IO_Chiudi() = False Then
            IO_AutoSave_InibisciTemporaneo(False)
            Return False
        End If
        newnomefile = fileName
        If fileName = "" Then
            Dim dlg As New OpenFileDialog()
            dlg.Title = "Seleziona il nome del progetto di canna fumaria da caricare"
            dlg.InitialDirectory = Folder_Progetti()
            dlg.Filter = "CAMINI (*.CafX)|*.CafX"
            dlg.DefaultExt = ".CafX"
            dlg.CheckPathExists = True
            dlg.FileName = ""
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                newnomefile = dlg.FileName
            Else
                IO_AutoSave_InibisciTemporaneo(False)
                Return False
            End If
        Else
            ' A name passed in by the caller gets a case-insensitive extension check; one chosen
            ' in the dialog is limited by the dialog filter instead.
            If fileName.ToLower.EndsWith(".cafx") = False Then
                IO_AutoSave_InibisciTemporaneo(False)
                MsgBox("Il file che hai selezionato non è un progetto del Modulo CAMINI", MsgBoxStyle.Information, "BRALEREX")
                Return False
            End If
        End If
        nomeFileCannaFumaria = newnomefile
        IO_Decomprimi()
        ' Clears any error left by unpacking, so the Err.Number test below reflects only the XML
        ' read.
        Err.Clear()

        ilProgettoCanna = New Archivi.CanneFumarie.ProgettoCannaFumaria
        Dim sr As New IO.StreamReader(IO.Path.Combine(FolderTemp, "ProgettoCannaFumaria.xml"))
        Dim xmlReader As New Xml.XmlTextReader(sr)
        ' With no resolver, external entities or DTDs referenced in the project XML are not
        ' fetched.
        xmlReader.XmlResolver = Nothing
        ' The file must have ProgettoCannaFumaria as its root element; its children are read by
        ' the project object itself.
        xmlReader.ReadStartElement("ProgettoCannaFumaria")
        ilProgettoCanna.ReadXml(xmlReader)
        xmlReader.ReadEndElement()
        xmlReader.Close()
        sr.Close()
        If Err.Number <> 0 Then
            MsgBox("Non è possibile aprire il progetto." & vbCr & Err.Description, MsgBoxStyle.Information, "BRALEREX")
            ' The current project was closed above, so the window goes back to the start page.
            pModo = E_MODO.E_SHOW_LASTFILES
            Modo_Cambia()
            nomeFileCannaFumaria = ""
            IO_SvuotaTemp()
            ProgressBar.Visible = False
            IO_AutoSave_InibisciTemporaneo(False)
            Return False
        End If

        IO_PushFile(False)
        btnRecenti_Aggiorna.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
        forzaAggiornamento = True
        pModo = E_MODO.E_PROGETTO_APERTO
        Modo_Cambia()
        Modo_AggiornaCaption()
        TABDatiGenerali.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
        CtrAlbero1.SelezioneElemento(Archivi.Globale.ilProgettoCanna.DatiGenerali.GUID)
        ProgressBar.Visible = False
        Windows.Forms.Application.DoEvents()
        ' Modificato is reset after the tab click and tree selection, so the freshly loaded
        ' project starts unmodified.
        Modificato = False
        IO_AutoSave_InibisciTemporaneo(False)
        IO_AutoSave_Disattiva()
        Return True
    End Function

    ''' <summary>
    ''' SaltaWizard forces the plain path even when the wizard setting is on.
    ''' </summary>
    Private Function IO_Nuovo(Optional ByVal SaltaWizard As Boolean = False) As Boolean
        On Error Resume Next

        IO_AutoSave_InibisciTemporaneo(True)

        Generale_controllaChiaveNelProgramma()
        If IO_Chiudi() = False Then
            IO_AutoSave_InibisciTemporaneo(False)
            Return False
        End If
        If TERMOLOG.Strumenti.Programma.Get_WizardCanneFumarie And SaltaWizard = False Then
            ' The new project object is in place before the wizard opens and stays in
            ' ilProgettoCanna even if the wizard is cancelled.
            ilProgettoCanna = New Archivi.CanneFumarie.ProgettoCannaFumaria
            Dim frmamm As New frmWizard
            frmamm.Owner = Me
            If frmamm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                pModo = E_MODO.E_PROGETTO_APERTO
                nomeFileCannaFumaria = ""
                Modo_Cambia()
            Else
                ' The current project was closed above, so the window goes back to the start page.
                pModo = E_MODO.E_SHOW_LASTFILES
                nomeFileCannaFumaria = ""
                Modo_Cambia()
            End If
        Else
            ilProgettoCanna = New Archivi.CanneFumarie.ProgettoCannaFumaria
            pModo = E_MODO.E_PROGETTO_APERTO
            nomeFileCannaFumaria = ""
            Modo_Cambia()
        End If
        ' These refresh steps run on every path, including after a cancelled wizard.
        Modo_AggiornaCaption()
        CtrAlbero1.Aggiorna()
        CtrAlbero1.SelezioneElemento(Archivi.Globale.ilProgettoCanna.DatiGenerali.GUID)
        CtrStampa1.Nuovo()
        Aggiorna()
        Modificato = False
        IO_AutoSave_InibisciTemporaneo(False)
        IO_AutoSave_Disattiva()
        Return True
    End Function

    ''' <summary>
    ''' ChiediNome forces the name dialog, as for "save as". With no name yet, the dialog opens
    ''' anyway, proposing the next free name from IO_GetNextName.
    ''' </summary>
    Private Function IO_Salva(Optional ChiediNome As Boolean = False) As Boolean
        Dim dlg As SaveFileDialog
        On Error Resume Next
        Generale_controllaChiaveNelProgramma()
        ' Aborts when ModificaPendente returns False, before any file is touched.
        If ModificaPendente() = False Then Return False
        If nomeFileCannaFumaria = "" Or ChiediNome = True Then
            dlg = New SaveFileDialog
            dlg.Title = "Digita il nome del progetto di canna fumaria"
            dlg.InitialDirectory = Folder_Progetti()
            dlg.Filter = "CAMINI (*.CafX)|*.CafX"
            dlg.DefaultExt = ".CafX"
            dlg.CheckPathExists = True
            dlg.OverwritePrompt = True
            dlg.FileName = IO.Path.GetFileName(IO_GetNextName(dlg.InitialDirectory))
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                nomeFileCannaFumaria = dlg.FileName
            Else
                Return False
            End If
        End If
        IO_SalvaFile()
        ' On a failed pack, Modificato stays set and the recent list is not updated.
        If IO_ComprimiProgettoCorrente() = False Then
            ProgressBar.Visible = False
            Return False
        End If
        IO_PushFile(True)
        btnRecenti_Aggiorna.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
        Modo_AggiornaCaption()
        Modificato = False
        ProgressBar.Visible = False
        Return True
    End Function

    ''' <summary>
    ''' Always returns True. Besides the XML, it writes a thumbnail and a text summary into
    ''' Folder_Thumb, named after the project file: for ...\Casa.CafX they are Casa.CafX.jpg and
    ''' Casa.CafX.txt.
    ''' </summary>
    Private Function IO_SalvaFile() As Boolean
        On Error Resume Next
        ModificaPendente()
        Dim sw As New IO.StreamWriter(IO.Path.Combine(FolderTemp, "ProgettoCannaFumaria.xml"))
        Dim xmlWriter As New Xml.XmlTextWriter(sw)
        xmlWriter.WriteStartElement("ProgettoCannaFumaria")
        ilProgettoCanna.WriteXml(xmlWriter)
        xmlWriter.WriteEndElement()
        xmlWriter.Close()
        sw.Close()

        Dim newpath As String = IO.Path.Combine(Strumenti.Programma.Folder_Thumb, IO.Path.GetFileName(nomeFileCannaFumaria) & ".jpg")
        ' The thumbnail is built from the image file named in DatiGenerali, looked up inside
        ' FolderTemp.
        Strumenti.Immagini.CreaThumbNail(IO.Path.Combine(FolderTemp, ilProgettoCanna.DatiGenerali.FileImmagine), Strumenti.Programma.DimensioneThumb, newpath, 0)
        Dim vel As String = IO.Path.Combine(Strumenti.Programma.Folder_Thumb, IO.Path.GetFileName(nomeFileCannaFumaria) & ".txt")
        System.IO.File.WriteAllText(vel, ilProgettoCanna.ToString)

        Return True
    End Function

    ''' <summary>
    ''' Returns True at once when no project is open. Yes saves and clears temp files, No discards
    ''' them, and any other answer cancels the caller's operation.
    ''' </summary>
    Private Function IO_Chiudi() As Boolean
        On Error Resume Next
        If pModo <> E_MODO.E_PROGETTO_APERTO Then Return True
        Select Case MsgBox("Vuoi salvare il progetto corrente: [" & ilProgettoCanna.DatiGenerali.Nome & "]?", MsgBoxStyle.Information + MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore, "BRALEREX")
            Case MsgBoxResult.Yes
                ' A project still carrying an automatic name is first offered a rename; declining
                ' cancels the whole close.
                If IO_IlNomeDiDefault() = True Then
                    If IO_CambiaNomeProgetto() = False Then Return False
                End If
                ' IO_Salva(False) reuses the name that may have just been changed, so no second
                ' dialog appears.
                If IO_Salva(False) = True Then
                    IO_SvuotaTemp()
                    Return True
                Else
                    Return False
                End If
            Case MsgBoxResult.No
                IO_SvuotaTemp()
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Deletes only the files directly in FolderTemp; subfolders and their contents are left in
    ''' place. The progress bar maximum equals the file count.
    ''' </summary>
    Private Sub IO_SvuotaTemp()
        On Error Resume Next
        Dim s() As String = IO.Directory.GetFiles(FolderTemp).Clone

        ProgressBar.Value = 0
        ProgressBar.Visible = True
        ProgressBar.Maximum = s.Length
        ProgressBar.Value = 0
        StatusStrip1.Refresh()
        Windows.Forms.Application.DoEvents()

        For Each f As String In s
            If ProgressBar.Visible Then
                ProgressBar.Increment(1)
                StatusStrip1.Refresh()
            End If
            If IO.File.Exists(f) Then
                IO.File.Delete(f)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Recognises automatic names made of "CannaFumaria ", a number and a five-character extension.
    ''' For "CannaFumaria 3.CafX", m is 13 and the length is 19, so Substring(13, 1) gives "3",
    ''' which is numeric, and the result is True. "CannaFumaria .CafX" leaves an empty middle, which
    ''' is not numeric.
    ''' </summary>
    Private Function IO_IlNomeDiDefault() As Boolean
        Dim nfile As String, pstr As String
        On Error Resume Next
        nfile = IO.Path.GetFileName(nomeFileCannaFumaria)
        If Not nfile.StartsWith("CannaFumaria ") Then Return False
        Dim m As Integer = "CannaFumaria ".Length
        pstr = "CannaFumaria "
        Dim v As String = nfile.Substring(0, m)
        Return (pstr = v) And IsNumeric(nfile.Substring(m, nfile.Length - (m + 5)))
    End Function

    ''' <summary>
    ''' Only changes nomeFileCannaFumaria, the caption and the recent list; nothing is written to
    ''' disk here. An empty name returns True without showing the dialog.
    ''' </summary>
    Private Function IO_CambiaNomeProgetto() As Boolean
        Dim dlg As SaveFileDialog

        On Error Resume Next

        If nomeFileCannaFumaria = "" Then Return True

        dlg = New SaveFileDialog()
        dlg.FileName = IO.Path.GetFileName(nomeFileCannaFumaria)
        dlg.InitialDirectory = IO.Path.GetDirectoryName(nomeFileCannaFumaria)
        dlg.Filter = "CAMINI (*.CafX)|*.CafX"

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            nomeFileCannaFumaria = dlg.FileName
            Modo_AggiornaCaption()
            IO_PushFile(True)
            btnRecenti_Aggiorna.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
            dlg = Nothing
            Return True
        Else
            dlg = Nothing
            Return False
        End If
    End Function

    ''' <summary>
    ''' True when FolderTemp has no files at its top level; subfolders are not counted.
    ''' </summary>
    Private Function IO_TEMP_Vuota() As Boolean
        On Error Resume Next
        If IO.Directory.GetFiles(FolderTemp).Clone.Length > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Unpacks the project file into FolderTemp; callers read the XML from there afterwards.
    ''' </summary>
    Public Sub IO_Decomprimi()
        On Error Resume Next
        ProgressBar.Value = 0
        If Not ProgressBar.Visible Then ProgressBar.Visible = True
        StatusStrip1.Refresh()
        Windows.Forms.Application.DoEvents()
        Strumenti.Zip.Decomprimi(FolderTemp, ".CafX", nomeFileCannaFumaria, False, False, ProgressBar)
    End Sub

    ''' <summary>
    ''' On a failed check, End terminates the process right after closing the form, so callers never
    ''' continue past a failed check.
    ''' </summary>
    Sub Generale_controllaChiaveNelProgramma()
        If Abilitazione.Generale_controllaChiaveNelProgramma = False Then
            Me.Close() : End
        End If
    End Sub

    Private Sub btnCalcolo_calcola_click(sender As Object, e As EventArgs) Handles btnCalcolo_Calcola.Click
        On Error Resume Next
        TABCalcolo.RaiseClick()
    End Sub

    Private Sub btnCalcolo_esporta_click(sender As Object, e As EventArgs) Handles btnCalcolo_Esporta.Click
        On Error Resume Next
        Me.ctrRisultati1.esporta()
    End Sub

    Private Sub btnArchivio_Generatori_Click(sender As Object, e As EventArgs) Handles btnArchivio_Generatori.Click
        On Error Resume Next
        Dim pPathProg As String = Strumenti.Programma.Folder_Temp2()

        Dim prog As New Archivi.clProgetto(pPathProg, True)
        ' The generator archive opens as a modal dialog owned by the main window and is disposed
        ' once it closes.
        Dim frmamm As New ArchiviUI.frmGeneratoriNew(False, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.TUTTI, Archivi.Elementi.Generatore.E_FLUIDO.NESSUNO, False, False, Nothing, False)
        frmamm.Owner = Me
        frmamm.ShowDialog()
        frmamm.Dispose()

        frmamm = Nothing
    End Sub

    Private Sub btnArchivio_Anagrafica_Click(sender As Object, e As EventArgs) Handles butAnagrafica.Click
        On Error Resume Next
        Archivi.Anagrafiche.helperPersone.MostraRicercaEModificaAnagrafica(True)
    End Sub

    Private Sub TABDatiGenerali_Click(sender As Object, e As EventArgs) Handles TABDatiGenerali.Click
        ' There is no On Error here, so an exception from these steps reaches the caller of the
        ' click.
        If ModificaPendente() = False Then Exit Sub
        ' Generator ribbon commands are enabled only when the project type has a nonzero value.
        RibbonBarDatiGenerali_Generatori.Enabled = (CInt(Archivi.Globale.ilProgettoCanna.TipoDiProgetto) <> 0)
        SplitContainerMain.Panel1Collapsed = False
        Me.form_SpegniTuttiIPannelli(PanelDatiGenerali)
        CtrAlbero1.Modo = ctrAlbero.E_MODO.DATIGENERALI
        CtrAlbero1.Riseleziona()
        pTabSelezionata = sender
        pnomefilehelpfast = "help_CanneFumarie_DatiGenerali.pdf"
        CtrAlbero1.SelezioneElemento(Archivi.Globale.ilProgettoCanna.DatiGenerali.GUID)
        ' lasttab lets TABStampa_Click tell whether the print tab is already showing.
        lasttab = TABDatiGenerali
    End Sub

    Private Sub TABStampa_Click(sender As Object, e As EventArgs) Handles TABStampa.Click
        On Error Resume Next
        ' A repeated click on the tab that is already active does nothing.
        If lasttab Is TABStampa Then
            Exit Sub
        End If
        If pVersioneDEMO Or Strumenti.Programma.VersioneDEMO Then
            MsgBox("Il programma è in versione dimostrativa. Impossibile eseguire il calcolo", MsgBoxStyle.Critical, cTxtAttenzione)
            Exit Sub
        End If
        If ModificaPendente() = False Then Exit Sub
        Me.form_SpegniTuttiIPannelli(PanelStampa)
        ' The print view collapses the tree panel that the data tabs keep open.
        SplitContainerMain.Panel1Collapsed = True
        lasttab = TABStampa
    End Sub

    ''' <summary>
    ''' CancelAsync only requests cancellation, so the worker stops when its own code checks
    ''' CancellationPending. The general-data tab is shown at once, without waiting for the worker
    ''' to stop.
    ''' </summary>
    Private Sub annullaCalcolo()
        On Error Resume Next
        BackgroundWorker1.CancelAsync()
        TABDatiGenerali.RaiseClick()
    End Sub
End Class
End Namespace
