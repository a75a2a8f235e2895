' Manages the life cycle of the plant document shown in Ig1 and wires the ribbon buttons of the
' main form. The document exists as a working folder (FolderTemp) that is unpacked from and packed
' back into a .ImY archive named by pNomeImpiantoCorrente. That field is empty when no plant is
' open and holds "Nuovo impianto" for a plant not yet named. Saving goes Impianto_Salva →
' Impianto_SalvaEComprimiImpianto → IO_ComprimiProgettoCorrente, and closing goes Impianto_Chiudi
' → Impianto_ChiudiImpiantoCorrente → IO_SvuotaTemp. Most other handlers set pModificato, switch
' Ig1 to a drawing mode or open a modal catalogue viewer after the USB key check. Many methods use
' On Error Resume Next, so a failing statement is skipped and the rest of the sequence still runs.
Imports System.IO
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.clproject
Imports TERMOLOG.Archivi
Imports TERMOLOG.Moduli
Imports TERMOLOG.Strumenti
Imports TERMOLOG.IG
Imports TERMOLOG.Archivi.ArchiviUI
Imports DevComponents.DotNetBar

Namespace TERMOLOG.Impianti
Partial Public Class frmMainImpianti
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Re-harmonises the plant and rebuilds its calculation object. Radiators with DisegnaScala set
    ''' have the flag turned off for the refresh and the calculation, and it is restored afterwards.
    ''' Because of On Error Resume Next, one failing step does not stop the later ones.
    ''' </summary>
    Private Sub Armonizza()

        On Error Resume Next

        Dim rad As Archivi.clRadiatore
        ' Holds positions in collOggetti rather than object references. Restoring the flags
        ' therefore depends on the collection order staying the same between the capture loop and
        ' the restore loop.
        Dim _doscala As New List(Of Integer)
        ' The counter is Int16, so it can index collections of up to 32767 objects.
        Dim n As Int16

        Ig1.pImpianto.Armonizza()

        'SCALA
        For n = 0 To Ig1.pImpianto.collOggetti.Count - 1
            If (Ig1.pImpianto.collOggetti(n).isRadiatore) Then
                ' This assignment is reached only for objects that report isRadiatore, so the
                ' implicit conversion to clRadiatore is done only on radiators.
                rad = Ig1.pImpianto.collOggetti(n)
                If rad.DisegnaScala Then
                    _doscala.Add(n)
                    rad.DisegnaScala = False
                End If
            End If
        Next
        'NOME LOCALI
        ArmonizzaNomiLocali()

        ' Redraws before the calculations are rebuilt, while the saved radiators still have
        ' DisegnaScala off.
        Ig1.Aggiorna(False)

        ' A new clCalcoliImpianto is built each time from the current pImpianto, so earlier
        ' calculation state is discarded and not reused.
        Ig1.pCalcoliImpianto = New Archivi.clCalcoliImpianto(Ig1.pImpianto)

        Ig1.pCalcoliImpianto.Armonizza()

        ' Turns the flag back on for every radiator recorded above. For example, if objects 3 and
        ' 7 had it set, only those two get True again.
        For n = 0 To _doscala.Count - 1
            rad = Ig1.pImpianto.collOggetti.Item(_doscala.Item(n))
            rad.DisegnaScala = True
        Next

    End Sub

    ''' <summary>
    ''' Copies each plant room name (NomeLocale) into the Codice of the matching building room,
    ''' matched by GUID. Rooms with no match in the building are skipped.
    ''' </summary>
    Private Sub ArmonizzaNomiLocali()

        On Error Resume Next

        For t As Integer = 0 To Ig1.pImpianto.collLocali.Count - 1
            Dim r As Struttura = Ig1.pEdificio.GetLocale(Ig1.pImpianto.collLocali(t).GUID)
            If r IsNot Nothing Then
                r.Codice = Ig1.pImpianto.collLocali(t).NomeLocale
            End If
        Next

    End Sub

    ''' <summary>
    ''' Asks whether to save the open plant and then closes it. It returns False when the user
    ''' cancels, either at the prompt or at the file-name dialog. With Esci True and a successful
    ''' close, the whole application terminates.
    ''' </summary>
    Public Function Impianto_Chiudi(ByVal Esci As Boolean) As Boolean

        Dim ForzaSenzaSalvare As Boolean

        ' Starts as True, so the early exit below counts "nothing open" as a successful close.
        Impianto_Chiudi = True

        'nessun impianto aperto lo propongo
        If pNomeImpiantoCorrente = "" Then
            'FORZO PER USCIRE DAL PROGRAMMA
            Exit Function
        End If

        'Richiesta dati per apertuta
        If (pNomeImpiantoCorrente <> "") Then
            Select Case MsgBox(My.Resources.Vuoi_salvare_l_impianto_corren, MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, my.Resources.Attenzione0)
                Case vbCancel
                    Return False
                ' Yes: a plant that was never named first gets a path from a save dialog, then it
                ' is saved.
                Case vbYes
                    If pNomeImpiantoCorrente = "Nuovo impianto" Then         'se il file non esisteva prima lo salvo 
                        'Imposto il nome (CHIEDEREBBE LA FINESTRA )
                        Dim SFD As New SaveFileDialog
                        SFD.Title = My.Resources.Digita_il_nome_dell_impianto
                        SFD.InitialDirectory = Programma.Folder_Progetti
                        SFD.OverwritePrompt = True
                        SFD.CheckPathExists = True
                        SFD.Filter = My.Resources.Impianto_ImY_ImY
                        SFD.DefaultExt = ".ImY"

                        If SFD.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ' From here on, saving writes to the chosen path instead of the
                            ' placeholder name.
                            pNomeImpiantoCorrente = SFD.FileName
                        Else
                            Return False
                        End If
                    End If

                    'Salvo
                    Impianto_Salva()

                ' No: the flag makes the close step below skip its own save, so changes are
                ' discarded.
                Case vbNo

                    ForzaSenzaSalvare = True
                    'butto via le modifiche fatte

            End Select
        End If

        'nessun impianto da salvare forza chiusura senza salvare
        If pNomeImpiantoCorrente = "" Then ForzaSenzaSalvare = True

        'Chiudo il progetto e inizializzo 
        Impianto_Chiudi = Impianto_ChiudiImpiantoCorrente(ForzaSenzaSalvare)

        ' Close, Application.Exit and End end the program, so the lines below run only when the
        ' application stays open.
        If Impianto_Chiudi = True And Esci = True Then
            MyBase.Close()
            Application.Exit()
            End
        End If

        pNomeImpiantoCorrente = ""

        'Aggiorna i pulsanti sui ribbon e sugli altri comandi
        form_Aggiorna()

    End Function

    ''' <summary>
    ''' Saves unless skipSave is set, then empties the temporary working folder and refreshes
    ''' caption and commands. When the save fails or is cancelled, it returns False and the
    ''' folder is kept.
    ''' </summary>
    Private Function Impianto_ChiudiImpiantoCorrente(ByVal skipSave As Boolean) As Boolean
        On Error Resume Next

        'Se non ci sono impianti lo segnalo e basta, non chiedo nulla all'utente
        If pNomeImpiantoCorrente = "" Then
            Return True
        End If

        If skipSave = False Then
            'Salvo il progetto e torno indietro se non voglio salvare 
            Dim c As Boolean = (Impianto_SalvaEComprimiImpianto(False, False) = MsgBoxResult.Yes)
            If c = False Then Return False
        End If

        'SVUOTO LA DIRECTORY TEMPORANEA DA FILES VECCHI
        IO_SvuotaTemp()

        ' Runs after the temp folder has been emptied, so the caption and commands reflect the
        ' closed state.
        form_AggiornaCaptionMDI()

        Call form_Aggiorna()

        Return True

    End Function

    ''' <summary>
    ''' Writes the working folder state to XML, creates the thumbnail and search text used for file
    ''' browsing, then packs the folder into the .ImY archive. It returns Yes when compression
    ''' succeeded and Cancel otherwise.
    ''' </summary>
    Public Function Impianto_SalvaEComprimiImpianto(ByVal chiamatoDaUtente As Boolean, Optional ByVal ConNome As Boolean = False) As MsgBoxResult

        On Error Resume Next

        'Se è un nuovo impianto lo salvo con un nome in una determinata cartella
        If (pNomeImpiantoCorrente = "Nuovo impianto") Or
            ConNome = True Then

            Dim SFD As New SaveFileDialog
            SFD.Title = My.Resources.Digita_il_nome_dell_impianto
            SFD.InitialDirectory = Programma.Folder_Progetti
            SFD.OverwritePrompt = True
            SFD.CheckPathExists = True
            SFD.Filter = My.Resources.Impianto_ImY_ImY
            SFD.DefaultExt = ".ImY"

            If SFD.ShowDialog <> DialogResult.Yes Then
                If SFD.FileName = "" Then Return MsgBoxResult.Cancel
                pNomeImpiantoCorrente = SFD.FileName
            Else
                Return MsgBoxResult.Cancel         'se annulla nella richiesta del nome del file da salvare
            End If

        End If

        '0) Ig proprio al volo salva le cose correttamente
        Ig1.IO_SalvaFast(Path.Combine(FolderTemp, "ignew.xml"))

        '1) Salvo temporaneamente l'impianto
        Ig1.pImpianto.salvaImpianto(Path.Combine(FolderTemp, "impiantonew.xml"))

        ' The preview is rendered with anti-aliasing only for this snapshot and switched back off
        ' right after it is saved.
        Ig1.D2DImpianto.AntiAlias = True
        Ig1.D2DImpianto.Refresh()

        'INFO PER EXPLORER
        Dim ImgImpianto As String = Path.Combine(FolderTemp, "anteprima_per_thumbs.jpg")
        Ig1.D2DImpianto.SalvaJPG(ImgImpianto)
        Ig1.D2DImpianto.AntiAlias = False

        'SETTING GESTIONE IMMAGINE 3D
        Dim IMGTHUMBS As String = Path.Combine(Programma.Folder_Thumb, Path.GetFileName(pNomeImpiantoCorrente) & ".jpg")

        ' Thumbnail source, in order of preference: the plant's own image in the working folder,
        ' then thumb3d.bmp (which is consumed and deleted), then the rendered preview.
        If File.Exists(Path.Combine(FolderTemp, Ig1.pImpianto.Impianto_Immagine)) = False Then
            If File.Exists(Path.Combine(FolderTemp, "thumb3d.bmp")) Then
                ' Removes any earlier thumbnail before writing the new one.
                File.Delete(IMGTHUMBS)
                Immagini.CreaThumbNail(Path.Combine(FolderTemp, "thumb3d.bmp"), Programma.DimensioneThumb, IMGTHUMBS, 0)
                File.Delete(Path.Combine(FolderTemp, "thumb3d.bmp"))
            Else
                Immagini.CreaThumbNail(ImgImpianto, Programma.DimensioneThumb, IMGTHUMBS, 0)
            End If
        Else
            Immagini.CreaThumbNail(Path.Combine(FolderTemp, Ig1.pImpianto.Impianto_Immagine), Programma.DimensioneThumb, IMGTHUMBS, 0)
        End If

        'TESTO RICERCA
        Dim IMGTESTO As String = Path.Combine(Programma.Folder_Thumb, Path.GetFileName(pNomeImpiantoCorrente) & ".txt")
        ' Search text has two lines: Comune, then Indirizzo.
        File.WriteAllText(IMGTESTO, Ig1.pImpianto.Impianto_Comune & vbCrLf & Ig1.pImpianto.Impianto_Indirizzo)

        ' The preview was needed only as a thumbnail source, so it is removed before packing and
        ' does not end up inside the archive.
        File.Delete(ImgImpianto)

        ' Comprimo e salvo tutto il working folder
        Dim OK As Boolean = IO_ComprimiProgettoCorrente()

        'PUSH  [aggiorno la lista degli ultimi file modificati]
        IO_PushFile(True)

        ' Refreshes the recent-documents panes, filtered on ".imy".
        ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".imy")

        'Aggiornamento delle info a menu
        form_AggiornaCaptionMDI()
        ' The modified flag is cleared after the save sequence.
        pModificato = False

        If OK Then
            Return MsgBoxResult.Yes
        Else
            Return MsgBoxResult.Cancel
        End If

    End Function

    ''' <summary>
    ''' Saves the current plant after the licence checks. It returns No without saving when the
    ''' trial has expired or the plant module is not enabled, and otherwise returns the result of
    ''' Impianto_SalvaEComprimiImpianto.
    ''' </summary>
    Public Function Impianto_Salva(Optional ByVal SalvaConNome As Boolean = False) As MsgBoxResult

        On Error Resume Next

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        'Controllo di abilitazione
        If Programma.IsProva Then
            If (Programma.ProvaScaduta()) Then
                Programma.MessaggioDEMO("")
                Return MsgBoxResult.No
            End If
        Else
            If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.MODULO_IMPIANTI, False) Then
                Return MsgBoxResult.No
            End If
        End If

        'SALVO TUTTE LE INFO
        If ctrRelazione1 IsNot Nothing Then
            ' Stores the report panel data first, so it is part of what gets saved.
            ctrRelazione1.Registra()
        End If

        ' Copies the ribbon "esecutivo" toggle into the plant before it is written.
        Ig1.pImpianto.inEsecutivo = btnImpianto_Pannello_Esecutivo.Checked

        'COMPRIMI E SALVA I FILES / OK IN CASCATA
        Return Impianto_SalvaEComprimiImpianto(True, SalvaConNome)

    End Function

    ''' <summary>
    ''' Opens a file chosen from the recent list. Holding Shift opens Explorer with the file
    ''' selected instead of loading it.
    ''' </summary>
    Private Sub homeApriFile(ByVal nomefile As String)
        On Error Resume Next

        If Global.My.Computer.Keyboard.ShiftKeyDown Then
            Dim pathFolderName As String = Path.GetDirectoryName(nomefile)
            Dim pathFileName As String = Path.GetFileName(nomefile)
            ' The "/select," switch makes Explorer open the folder with that file highlighted.
            System.Diagnostics.Process.Start("Explorer.exe", String.Format("/select,{0}", Path.Combine(pathFolderName, pathFileName)))
        Else
            ' The extension is taken from the last dot. For example, "casa.v2.ImY" gives ".ImY",
            ' and the comparison below lowercases it.
            Dim estension As String = nomefile.Substring(nomefile.LastIndexOf("."), nomefile.Length - nomefile.LastIndexOf("."))
            If estension.ToLower <> ".imy" Then
                MsgBox(My.Resources.Il_file_selezionato_non_è_un_i, MsgBoxStyle.Information, my.Resources.Attenzione0)
            Else

                'CHIUDO IMPIANTO CORRENTE
                If Impianto_Chiudi(False) = False Then Exit Sub               ' Cancel

                ApplicationButton2.Expanded = False

                ' Lets the collapsed application menu repaint before the plant is loaded.
                Application.DoEvents()

                Impianto_Apri(nomefile)

            End If
        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Adds the current plant to the recent-files archive. With aggiorna True the entry is filled
    ''' from the open plant's address and the current time; with False the info is read back from
    ''' the file itself.
    ''' </summary>
    Private Sub IO_PushFile(ByVal aggiorna As Boolean)
        On Error Resume Next

        Dim gestFileRecenti As New Strumenti.Archivi.FileRecenti

        gestFileRecenti.FilePath = pNomeImpiantoCorrente

        If aggiorna Then
            gestFileRecenti.DataModifica = Now
            gestFileRecenti.Indirizzo = Strumenti.Archivi.FileRecenti.GetIndirizzoFormattato(
                Ig1.pImpianto.Impianto_Comune,
                Ig1.pImpianto.Impianto_Provincia,
                Ig1.pImpianto.Impianto_Indirizzo,
                Ig1.pImpianto.Impianto_NumeroCivico)

            gestFileRecenti.Tipo = Strumenti.Archivi.FileRecenti.TIPO_FILE.IMPIANTO
        Else
            gestFileRecenti.RecuperaInfoDaFile()
        End If

        Strumenti.Archivi.ArchivioFileRecenti.Pushfile(gestFileRecenti, "")

    End Sub

    ''' <summary>
    ''' Empties the working folder before another plant is used. Top-level files and the four listed
    ''' subfolders are removed; any other subfolders are left in place.
    ''' </summary>
    Private Sub IO_SvuotaTemp()
        On Error Resume Next

        'FILES
        Dim fi() As String = CType(Directory.GetFiles(ClGlobal.folderTemp).Clone, String())
        Dim f As String
        For Each f In fi
            If (File.Exists(f)) Then File.Delete(f)
        Next

        'DIRECTORIES
        Dim direcotry2Rem As New List(Of String)
        direcotry2Rem.AddRange(New String() {"documentazionefotografica", "allegati", "immagini", "archivi"})

        For Each d As String In direcotry2Rem

            Dim dDel As String = Path.Combine(ClGlobal.folderTemp, d)

            If Directory.Exists(dDel) Then

                fi = CType(Directory.GetFiles(dDel).Clone, String())
                Dim ff As String
                For Each ff In fi
                    ' Keeps the UI responsive while many attachments or photos are deleted.
                    System.Windows.Forms.Application.DoEvents()
                    If (File.Exists(ff)) Then File.Delete(ff)
                Next
                ' Recursive delete removes anything still left in the subfolder, including nested
                ' folders.
                Directory.Delete(dDel, True)

            End If
        Next

    End Sub

    ''' <summary>
    ''' Unpacks the current .ImY archive into the working folder and then recreates the standard
    ''' subfolders.
    ''' </summary>
    Public Sub IO_DecomprimiProgettoCorrente()
        On Error Resume Next

        'Cancella la cartella temp 
        Zip.Decomprimi(FolderTemp, ".ImY", Me.pNomeImpiantoCorrente, False, False, Nothing)

        'Le directory vuote non vengono salvate nei ZIP 
        'le ricrea
        ClGlobal.IO_CreaSubDirectories(FolderTemp)

    End Sub

    ''' <summary>
    ''' Packs the working folder into the current archive and keeps a rolling backup. It returns
    ''' False when compression fails, and in that case the .back files are not changed.
    ''' </summary>
    Public Function IO_ComprimiProgettoCorrente() As Boolean

        On Error Resume Next

        'BACK UP FILES
        Dim NewFilethatHasToBeSaved As String = Global.My.Computer.FileSystem.GetTempFileName()
        Dim strErrori As String = ""

        'CREO BACK UP FILES
        If File.Exists(pNomeImpiantoCorrente) Then
            ' The copy of the previous archive is taken before Zip.Comprimi overwrites it.
            FileCopy(Me.pNomeImpiantoCorrente, NewFilethatHasToBeSaved)
        Else
            File.Delete(NewFilethatHasToBeSaved)
            NewFilethatHasToBeSaved = ""
        End If

        Dim OK As Boolean = Zip.Comprimi(FolderTemp, "*.*", pNomeImpiantoCorrente, False, strErrori, Nothing, False)

        'ERRORI COMPRESSIONE FILES
        If OK = False Then
            MsgBox(My.Resources.Impianto_BLOCCATO & strErrori, MsgBoxStyle.Information)
        Else

            ' After two successful saves, .back holds the archive as it was before the latest
            ' save, and .back.old holds the version before that.
            Dim fold As String = Me.pNomeImpiantoCorrente & ".back"

            'VERSIONI VECCHIE
            If File.Exists(fold) Then
                ' The old .back is copied to .old before it is overwritten below.
                FileCopy(fold, fold & ".old")
            End If

            'NEW
            If NewFilethatHasToBeSaved <> "" Then
                FileCopy(NewFilethatHasToBeSaved, Me.pNomeImpiantoCorrente & ".back")
            End If

        End If

        ' The temp copy is removed whether compression succeeded or not.
        If NewFilethatHasToBeSaved <> "" Then File.Delete(NewFilethatHasToBeSaved)

        Return OK

    End Function

    ''' <summary>
    ''' Opens the notes and revisions dialog on the working folder. The project object is created on
    ''' first use and saved once the dialog closes, whatever the dialog result.
    ''' </summary>
    Private Sub btnSuperTab_Note_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSuperTab_Note.Click

        On Error Resume Next

        If ClGlobal.prog Is Nothing Then
            ClGlobal.prog = New clProgetto(FolderTemp, False)
        End If

        Dim f As New frmNote(FolderTemp)
        f.LeRevisioni = ClGlobal.prog.Revisioni
        f.ShowDialog()

        ClGlobal.prog.Salva(False)

    End Sub


    Private Sub btnSuperTab_Licenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_Licenza.Click

        Me.Cursor = Cursors.WaitCursor

        TERMOLOG.Strumenti.Abilitazione.Licenza()

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnSuperTab_VideoCORSO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_VideoCORSO.Click

        Supporto.AvviaVideoCorso()

    End Sub

    ''' <summary>
    ''' Saves first and then opens a mail window with the archive attached. If the file still does
    ''' not exist on disk, only a message is shown.
    ''' </summary>
    Private Sub btnSuperTab_Condividi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuperTab_Condividi.Click

        Impianto_Salva()

        If File.Exists(Me.pNomeImpiantoCorrente) Then

            Me.Cursor = Cursors.WaitCursor

            Dim MAPI As New SendFileTo.MAPI

            MAPI.AddAttachment(Me.pNomeImpiantoCorrente)
            MAPI.SendMailPopup(My.Resources.Condivisione_di & Path.GetFileName(Me.pNomeImpiantoCorrente), "")

            Me.Cursor = Cursors.Default

        Else

            MsgBox(My.Resources.Devi_prima_salvare_il_lavoro_c, MsgBoxStyle.Information, my.Resources.Attenzione0)

        End If

    End Sub

    Private Sub btnSuperTab_Nuovo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTab_Nuovo.Click
        Impianto_Nuovo()
    End Sub

    Private Sub btnSuperTab_Salva_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTab_Salva.Click
        Impianto_Salva()
    End Sub

    Private Sub btnSuperTab_SalvaConNome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTab_SalvaConNome.Click
        Impianto_Salva(True)
    End Sub

    Private Sub btnHome_FAQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_FAQ.Click
        faqNews.MostraFAQNEWS(False)
    End Sub

    Private Sub btnHome_Info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_Info.Click
        ' The argument is the negation of the plant-module check.
        Programma.Home_LanciaInfoProgramma(Not AbilitazioneCache.Cache.AbilitatoImpianti(True))
    End Sub

    Private Sub btnHome_Licenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_Licenza.Click

        Me.Cursor = Cursors.WaitCursor

        ' When the licence dialog returns True, the application exits.
        If Abilitazione.Licenza Then
            Application.Exit()
        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnHome_Manuale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome_Manuale.Click
        Supporto.Supporto_LanciaManuale(Path.Combine(Programma.Folder_Manuale, "Manuale_IMPIANTI.pdf"))
    End Sub

    Private Sub btnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Modifica.Click
        ' This and the other editing buttons set pModificato before acting, including pan, zoom,
        ' undo and redo.
        pModificato = True
        Ig1.Modifica_Modifica(True)
    End Sub

    Private Sub btnCancella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Cancella.Click
        pModificato = True
        Ig1.Modifica_Elimina()
    End Sub

    Private Sub btnPan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Pan.Click
        pModificato = True
        Ig1.Modo_Cambia(IG.IG.E_MODO.IG_TRANSLATE)
    End Sub

    Private Sub btnZoomFinestra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_ZoomFinestra.Click
        pModificato = True
        Ig1.Zoom_Finestra()
    End Sub

    Private Sub btnSeleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Seleziona.Click
        Ig1.Modo_Cambia(IG.IG.E_MODO.IG_SELEZIONA)
        ' The help text uses HTML-like markup (<br/>, <b>) that frmHelpFast renders.
        frmHelpFast.GetHelp("Seleziona gli oggetti<br/><br/>1. Seleziona gli oggetti con un <b>CLIC SINISTRO</b><br/>2. Oppure, seleziona più oggetti con una <b>FINESTRA</b>><br/>3. Usa i <b>FILTRI</b> per includere o escludere gli oggetti [Alt+L]", frmHelpFast.E_HELP.GENERICO_SELEZIONA, True)
    End Sub

    Private Sub btnImpianto_Stampa_Relazione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpianto_Stampa_Relazione.Click
        ' Switches the ribbon to the print tab before the report is built.
        TABStampa.RaiseClick()
        Relazione()

    End Sub

    Private Sub btnImpianto_Stampa_Stampa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpianto_Stampa_Stampa.Click
        Ig1.Stampa()
    End Sub


    Private Sub btnImpianto_Stampa_Esporta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImpianto_Stampa_Esporta.Click
        Ig1.DXF_EsportaDXF()
    End Sub

    Private Sub btnDisegno_Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Annulla.Click
        pModificato = True
        Ig1.Undo()
    End Sub

    Private Sub btnDisegno_Ripeti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Ripeti.Click
        pModificato = True
        Ig1.Redo()
    End Sub

    Private Sub btnImpianto_Generatore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Generatore.Click

        ' Help is shown and the USB key is checked before entering the insertion mode. The element
        ' buttons below follow the same order.
        frmHelpFast.GetHelp("Disegna un generatore di calore<br/><br/>1. Clicca il punto di inserimento con un <b>CLIC SINISTRO</b>", frmHelpFast.E_HELP.IMPIANTO_GENERATORE, True)

        pModificato = True

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()


        Ig1.Modo_Cambia(IG.IG.E_MODO.IG_PT_DISEGNA_GENERATORE)

    End Sub

    ''' <summary>
    ''' The button's Tag selects the action: empty expands the drop-down, "1" draws a riser and "2"
    ''' draws a link to a riser. Any other value does nothing.
    ''' </summary>
    Private Sub btnImpianto_Collega_Click(sender As Object, e As EventArgs) Handles btnImpianto_Collega.Click

        On Error Resume Next

        Select Case CType(btnImpianto_Collega.Tag, String)
            Case ""
                btnImpianto_Collega.Expanded = True
            Case "1"
                btnImpianto_Montante_Collega.RaiseClick()
            Case "2"
                btnImpianto_Montante_Proviene.RaiseClick()
        End Select

    End Sub

    Private Sub btnImpianto_Montante_Collega_Click(sender As Object, e As EventArgs) Handles btnImpianto_Montante_Collega.Click

        frmHelpFast.GetHelp("Disegna un montante<br/><br/>1. Clicca il punto di inserimento con un <b>CLIC SINISTRO</b>", frmHelpFast.E_HELP.IMPIANTO_MONTANTE, True)

        Ig1.Modo_Cambia(IG.IG.E_MODO.IG_PT_DISEGNA_MONTANTE)

        ' Checks the parent split button, so it shows that a riser tool is active.
        btnImpianto_Collega.Checked = True

    End Sub

    Private Sub btnImpianto_Proviene_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Montante_Proviene.Click

        frmHelpFast.GetHelp("Disegna un collegamento ad un montante<br/><br/>1. Clicca il punto di inserimento con un <b>CLIC SINISTRO</b><br/>2. Seleziona dal pannello delle proprietà il montante", frmHelpFast.E_HELP.IMPIANTO_COLLEGAMENTO, True)

        Ig1.Modo_Cambia(IG.IG.E_MODO.IG_PT_DISEGNA_COLLEGA_A_MONTANTE)

        ' Checks the same parent button as the riser tool.
        btnImpianto_Collega.Checked = True

    End Sub

    Private Sub btnImpianto_Collettore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Collettore.Click

        frmHelpFast.GetHelp("Disegna un collettore<br/><br/>1. Clicca il punto di inserimento con un <b>CLIC SINISTRO</b><br/>2. Modifica le proprietà del collettore tramite il pannello", frmHelpFast.E_HELP.IMPIANTO_COLLETTORE, True)

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Collector insertion mode; each click places one collector.
        Ig1.Modo_Cambia(IG.IG.E_MODO.IG_PT_DISEGNA_COLLETTORE)
    End Sub

    Private Sub btnImpianto_Curva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Altro_Curva.Click

        frmHelpFast.GetHelp("Disegna una curva<br/><br/>1. Clicca il punto di inserimento con un <b>CLIC SINISTRO</b><br/>2. Modifica le proprietà dell'elemento tramite il pannello", frmHelpFast.E_HELP.IMPIANTO_curva, True)

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Bend insertion mode.
        Ig1.Modo_Cambia(IG.IG.E_MODO.IG_PT_DISEGNA_CURVA)
    End Sub

    Private Sub btnImpianto_T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Altro_T.Click

        frmHelpFast.GetHelp("Disegna una T<br/><br/>1. Clicca il punto di inserimento con un <b>CLIC SINISTRO</b><br/>2. Modifica le proprietà dell'elemento tramite il pannello", frmHelpFast.E_HELP.IMPIANTO_t, True)

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' T-fitting insertion mode.
        Ig1.Modo_Cambia(IG.IG.E_MODO.IG_PT_DISEGNA_T)
    End Sub

    Private Sub btnImpianto_Emettitore_Radiatore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Emettitore_Radiatore.Click

        frmHelpFast.GetHelp("Disegna una radiatore<br/><br/>1. Clicca il punto di inserimento con un <b>CLIC SINISTRO</b><br/>2. Modifica le proprietà dell'elemento tramite il pannello", frmHelpFast.E_HELP.IMPIANTO_RADIATORE, True)

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Radiator insertion mode.
        Ig1.Modo_Cambia(IG.IG.E_MODO.IG_PT_DISEGNA_RADIATORE)
    End Sub

    Private Sub btnImpianto_Ventilconvettore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Emettitore_Ventilo.Click

        frmHelpFast.GetHelp("Disegna un ventilconvettore<br/><br/>1. Clicca il punto di inserimento con un <b>CLIC SINISTRO</b><br/>2. Modifica le proprietà dell'elemento tramite il pannello", frmHelpFast.E_HELP.IMPIANTO_EMETTITORE, True)

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Fan-coil insertion mode.
        Ig1.Modo_Cambia(IG.IG.E_MODO.IG_PT_DISEGNA_VENTILCONVETTORE)

    End Sub

    Private Sub btnImpianto_Rubinetto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Altro_Rubinetto.Click

        frmHelpFast.GetHelp("Disegna un rubinetto<br/><br/>1. Clicca il punto di inserimento con un <b>CLIC SINISTRO</b><br/>2. Modifica le proprietà dell'elemento tramite il pannello", frmHelpFast.E_HELP.IMPIANTO_rubinetto, True)

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Tap insertion mode.
        Ig1.Modo_Cambia(IG.IG.E_MODO.IG_PT_DISEGNA_RUBINETTO)
    End Sub

    Private Sub btnImpianto_Valvola_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpianto_Altro_Valvola.Click

        frmHelpFast.GetHelp("Disegna una valvola<br/><br/>1. Clicca il punto di inserimento con un <b>CLIC SINISTRO</b><br/>2. Modifica le proprietà dell'elemento tramite il pannello", frmHelpFast.E_HELP.IMPIANTO_VALVOLA, True)

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Valve insertion mode.
        Ig1.Modo_Cambia(IG.IG.E_MODO.IG_PT_DISEGNA_VALVOLA)
    End Sub

    Private Sub btnArchivio_Anagrafiche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivi_Anagrafiche.Click

        On Error Resume Next

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Apro la finestra delle persone
        Anagrafiche.helperPersone.MostraRicercaEModificaAnagrafica(True)

    End Sub

    Private Sub btnArchivio_Collettori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivi_Collettori.Click

        On Error Resume Next

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' The catalogue viewers below all follow this pattern: USB key check, then a modal frmView
        ' for one E_VIEW kind.
        Dim f As New frmView(frmView.E_VIEW.COLLETTORI)
        f.ShowDialog()

    End Sub

    Private Sub btnArchivio_Tubi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivi_Tubi.Click

        On Error Resume Next

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Pipe catalogue.
        Dim f As New frmView(frmView.E_VIEW.TUBI)
        f.ShowDialog()

    End Sub

    Private Sub btnArchivi_Ventil_Click(sender As Object, e As EventArgs) Handles btnArchivi_Ventil.Click

        On Error Resume Next

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Fan-coil catalogue.
        Dim f As New frmView(frmView.E_VIEW.VENTILOCONVETTORI)
        f.ShowDialog()

    End Sub

    Private Sub btnArchivio_Curve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivi_Curve.Click

        On Error Resume Next

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Bend catalogue.
        Dim f As New frmView(frmView.E_VIEW.CURVE)
        f.ShowDialog()

    End Sub

    Private Sub btnArchivio_T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivi_T.Click

        On Error Resume Next

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' T-fitting catalogue.
        Dim f As New frmView(frmView.E_VIEW.T)
        f.ShowDialog()

    End Sub

    Private Sub btnArchivio_Rubinetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivi_Rubinetti.Click

        On Error Resume Next

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Tap catalogue.
        Dim f As New frmView(frmView.E_VIEW.RUBINETTI)
        f.ShowDialog()

    End Sub

    Private Sub btnArchivio_Valvole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivi_Valvole.Click

        On Error Resume Next

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Valve catalogue.
        Dim f As New frmView(frmView.E_VIEW.VALVOLE)
        f.ShowDialog()

    End Sub

    Private Sub btnArchivio_Radiatori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivi_RAdiatori.Click

        On Error Resume Next

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Radiator catalogue.
        Dim f As New frmView(frmView.E_VIEW.RADIATORI)
        f.ShowDialog()

    End Sub

    Private Sub btnArchivio_ValvoleDetentori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivi_Detentori.Click

        On Error Resume Next

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Lockshield-valve catalogue.
        Dim f As New frmView(frmView.E_VIEW.VALVOLE_DETENTORI)
        f.ShowDialog()

    End Sub

    Private Sub btnArchivio_Pannelli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivi_Pannelli.Click

        On Error Resume Next

        'Protezione programma da chiave USB
        controllaChiaveNelProgramma()

        ' Panel catalogue, modal like the others.
        Dim f As New frmView(frmView.E_VIEW.PANNELLO)
        f.ShowDialog()

    End Sub


End Class
End Namespace
