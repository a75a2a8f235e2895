' Saves the thermal bridge model held in Globale.ilPonte as a .PntX project, a thumbnail and a
' database record, and reads a few record fields back into the model. IO_Salva drives the save. It
' settles the file name, which is built differently when pAvviatoDaProgettistaOCertificatore is
' set, then writes pontefem.xml and the layers into FolderTemp, calls IO_ComprimiProgettoCorrente
' and IO_CreaThumb, and ends with IO_SalvaSuDB. These routines share Globale.nomeFilePontiTermici,
' FolderTemp and the database name pNomeDB. Most of them use On Error Resume Next, so a failing
' step is skipped and the routine carries on.
Imports System.IO
Imports System.Text.RegularExpressions
Imports devDept.Eyeshot
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports BRALEREX.Viewer
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar


Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Attenzione ritorna True se è stato salvato correttamente,
    ''' False in caso di cancel, errore o se non c'è stato bisogno di salvare
    ''' </summary>
    ''' <param name="ChiediNome">if set to <c>true</c> [chiedi nome].</param>
    ''' <returns>
    ''' True if the current model was saved
    ''' </returns>
    Private Function IO_Salva(Optional ByVal ChiediNome As Boolean = False) As Boolean
        ' Because errors resume at the next line, a failed write below does not stop the save, and
        ' the function can still return True.
        On Error Resume Next

        ' If the key check fails, the called routine closes the form and ends the process, so
        ' nothing below runs.
        Call Generale_controllaChiaveNelProgramma()

        ' With no pending change this returns False, the same value as a cancel, so callers cannot
        ' tell the two apart.
        If ModificaPendente() = False Then Return False
        If Abilitazione_Test() Then
            Me.Cursor = Cursors.Arrow
            ' Exit Function leaves the return value at its default, False.
            If Programma.IsProva Then
                Programma.MessaggioDEMO("")
                Exit Function
            End If

        End If

        ' In this mode the file goes in the parent folder of FolderTemp, named after the bridge: a
        ' bridge named Nodo1 gives Nodo1.PntX in that folder.
        If pAvviatoDaProgettistaOCertificatore Then
            'qui devo fare il salva di BRALEREX, ma non devo chiedere il nome del progetto
            Dim nomeFileTL As String = Globale.nomeFilePontiTermici
            nomeFileTL = Path.GetDirectoryName(FolderTemp)
            nomeFileTL = Path.Combine(nomeFileTL, Globale.ilPonte.Nome & ".PntX")

            ' This only applies on a first save whose file already exists. The user must confirm,
            ' and the model then takes the GUID of the database record that has that name.
            If File.Exists(nomeFileTL) AndAlso Globale.nomeFilePontiTermici = "" Then
                If MsgBox(String.Format(My.Resources.Attenzione_esiste_già_un_ponte, Globale.ilPonte.Nome), vbYesNo + vbQuestion, My.Resources.Attenzione) = vbNo Then
                    Return False
                End If

                Dim dbfile = New PonteTermico()
                dbfile.RetrieveFromName(pNomeDB, Globale.ilPonte.Nome, Nothing)
                ' An empty Nome means no record was found, so the model keeps its own GUID.
                If dbfile.Nome <> "" Then
                    Globale.ilPonte.GUID = dbfile.GUID
                End If

            End If

            If Globale.nomeFilePontiTermici = "" Then
                'devo inserirlo io il nome del file 
                Dim sv As frmSalva = New frmSalva
                Dim FOLDER As String = nomeFileTL
                FOLDER = IO.Path.GetFileName(FOLDER)
                ' This strips the extension to prefill the dialog, so Nodo1.PntX becomes Nodo1.
                FOLDER = FOLDER.Substring(0, FOLDER.LastIndexOf("."))
                sv.nomeFileScelto = FOLDER
                If sv.ShowDialog() = DialogResult.OK Then
                    nomeFileTL = Path.GetDirectoryName(FolderTemp)
                    nomeFileTL = Path.Combine(nomeFileTL, sv.txtNome.Text & ".PntX")

                    ' The name the user typed gets the same overwrite check and GUID adoption as
                    ' above.
                    If File.Exists(nomeFileTL) Then
                        If MsgBox(String.Format(My.Resources.Attenzione_esiste_già_un_ponte, sv.txtNome.Text), vbYesNo + vbQuestion, My.Resources.Attenzione) = vbNo Then
                            Return False
                        End If
                        Dim dbfile = New PonteTermico()
                        dbfile.RetrieveFromName(pNomeDB, sv.txtNome.Text, Nothing)
                        If dbfile.Nome <> "" Then
                            Globale.ilPonte.GUID = dbfile.GUID
                        End If
                    End If
                    Globale.ilPonte.Nome = sv.txtNome.Text

                Else
                    ' Cancelling the name dialog aborts the whole save.
                    Return False
                End If
            End If

            ' From here the file name is set, so the SaveFileDialog below opens only when
            ' ChiediNome is True.
            Globale.nomeFilePontiTermici = nomeFileTL

            nomeFileTL = Path.Combine(Globale.folderTemp, "Relazione_Ponte_termico.doc")
            ' If a report was generated, a copy goes next to the project under a name from
            ' Programma.NomeProgressivo. An empty name skips the copy.
            If File.Exists(nomeFileTL) Then
                Dim n = Path.GetDirectoryName(FolderTemp)
                n = Programma.NomeProgressivo(n, String.Format("Relazione_Ponte_termico {0}.doc", Globale.ilPonte.Nome))

                If n <> "" Then
                    File.Copy(nomeFileTL, n)
                End If
            End If

        End If

        ' Or evaluates both operands. The dialog opens on a first save or when a new name is asked
        ' for, and OverwritePrompt handles files that already exist.
        If Globale.nomeFilePontiTermici = "" Or ChiediNome Then
            Dim SS As New SaveFileDialog
            SS.Title = My.Resources.Seleziona_il_nome_del_ponte_te
            SS.InitialDirectory = Programma.Folder_Progetti
            SS.Filter = My.Resources.PONTE_TERMICO_PntX_PntX
            SS.DefaultExt = ".PntX"
            SS.CheckPathExists = True
            SS.OverwritePrompt = True
            ' The proposed file name comes from the bridge name passed through ControlloNomeFile
            ' with "_".
            SS.FileName = ControlloNomeFile(Globale.ilPonte.Nome, "_") & ".PntX"
            If SS.ShowDialog() = DialogResult.OK Then
                Globale.nomeFilePontiTermici = SS.FileName
            Else
                Return False
            End If

        End If


            If Globale.nomeFilePontiTermici = "" Then Return False

            ' Standalone only. If the name is already used in the database by a record with
            ' another GUID, the user confirms. On No, the report tab opens and the name box takes
            ' focus so the user can rename.
            If Not pAvviatoDaProgettistaOCertificatore Then
                If NomeAmmissibile() = False Then

                    If MsgBox(String.Format(My.Resources.Attenzione_esiste_già_un_ponte, Globale.ilPonte.Nome), vbYesNo + vbQuestion, My.Resources.Attenzione) = vbNo Then
                        TABRelazione.RaiseClick()
                        ctrProgetto1.txtNomePonte.Focus()
                        Return False
                    End If

                    Dim dbfile = New PonteTermico()
                    dbfile.RetrieveFromName(pNomeDB, Globale.ilPonte.Nome, Nothing)
                    If dbfile.Nome <> "" Then
                        Globale.ilPonte.GUID = dbfile.GUID
                    End If

                End If
            End If


            Me.Cursor = Cursors.WaitCursor

            ' The model XML and the layers are written into FolderTemp before
            ' IO_ComprimiProgettoCorrente is called. The report is printed only when the model has
            ' polygons.
            Globale.ilPonte.Salva(Path.Combine(FolderTemp, "pontefem.xml"))
            ctrDisegno1.Layers_Salva(FolderTemp)

            If Globale.ilPonte.Poligoni.Count > 0 Then
                If Not ctrCalcolo1 Is Nothing Then
                    ctrCalcolo1.Stampa()
                End If
            End If

            IO_ComprimiProgettoCorrente()
            IO_CreaThumb()
            IO_PushFile(True)
            btnRecenti_Aggiorna.RaiseClick(eEventSource.Code)
            Modo_AggiornaCaption()
            ' Modificato is cleared before the database write, and pLastModifica then records the
            ' write time for later comparisons.
            Modificato = False
            IO_SalvaSuDB(Globale.nomeFilePontiTermici)

            ctrProgetto1.Mostra()
            pLastModifica = getLastWriteTime()

            Cursor = Cursors.Arrow

        Return True

    End Function

    ''' <summary>
    ''' Uses the bridge image when its file exists, otherwise a snapshot of the drawing, via a
    ''' temporary JPEG. It also writes ilPonte.ToString to a .txt with the same base name.
    ''' </summary>
    Private Sub IO_CreaThumb()
        On Error Resume Next

        Dim nomethumbFile As String
        Dim nomeTemp As String
        Dim nomeimm As String

        ' The project extension is kept: Nodo1.PntX gives Nodo1.PntX.jpg.
        nomethumbFile = Path.Combine(Programma.Folder_Thumb, Path.GetFileName(Globale.nomeFilePontiTermici) & ".jpg")


        nomeTemp = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp.jpg")

        If Globale.ilPonte.Immagine <> "" AndAlso IO.File.Exists(Globale.ilPonte.Immagine) Then
            Dim img = Immagini.DecodeImage(Globale.ilPonte.Immagine)
            img.Save(nomeTemp)
            img.Dispose()
        Else
            ctrDisegno1.salvaImgThumb(nomeTemp)
        End If

        Immagini.CreaThumbNail(nomeTemp, Programma.DimensioneThumb, nomethumbFile, 0)

        If File.Exists(nomeTemp) Then File.Delete(nomeTemp)

        nomeimm = Path.Combine(Programma.Folder_Thumb, Path.GetFileName(Globale.nomeFilePontiTermici) & ".txt")
        File.WriteAllText(nomeimm, Globale.ilPonte.ToString)


    End Sub

    ''' <summary>
    ''' Builds a PonteTermico record from the current model and writes it to pNomeDB, then copies
    ''' the preview PNG under a name based on the record Id.
    ''' </summary>
    Private Sub IO_SalvaSuDB(ByVal nomefile As String)
        'Flag di salvataggio su database
        On Error Resume Next

        Dim nomeImm As String
        Dim nomeImmTemp As String

        Dim dbfile = New PonteTermico()
        Dim code As String = ctrProgetto1.CodicePonte
        ' With no code set, the next PON code is generated from the names list filled by
        ' GetListaNomi, not from the returned codes list.
        If code = "" Then
            Dim nomi As List(Of String) = New List(Of String)
            Dim codici = clCollezionePontiTermici.GetListaNomi(pNomeDB, False, Nothing, nomi)
            nomi = nomi.ConvertAll(Function(p) p.ToLower)
            codici = codici.ConvertAll(Function(p) p.ToLower)

            Dim stringregex As String = "([a-z]+)"
            Dim stringregexNum As String = "([0-9]+)"
            Dim inizialipreventivo As String = "PON"
            Dim numerocifre As Integer = 3
            Dim valorecalcolo As Integer = 0
            Dim lettere As String
            Dim numeri As String
            Dim nuovovalore As String

            For i As Integer = 0 To nomi.Count - 1
                ' Digits are removed to get the letters. Letters and then any other non-digits are
                ' removed to get the number, so pon007 gives PON and 7.
                lettere = Regex.Replace(nomi(i).ToUpper, stringregexNum, "", RegexOptions.IgnoreCase)
                numeri = Regex.Replace(nomi(i).ToUpper, stringregex, "", RegexOptions.IgnoreCase)
                numeri = Regex.Replace(numeri, "[^0-9]", "")
                If lettere = inizialipreventivo AndAlso CInt(numeri) > valorecalcolo Then
                    valorecalcolo = CInt(numeri)
                End If
            Next

            ' The code is the highest PON number plus one, padded to three digits: a maximum of 7
            ' gives PON008, while 1000 stays 1001 unpadded.
            nuovovalore = (valorecalcolo + 1).ToString("D" & numerocifre.ToString)

            dbfile.Codice = inizialipreventivo & nuovovalore
        Else
            dbfile.Codice = code
        End If
        dbfile.NomeDB = pNomeDB
        dbfile.Categoria = Globale.ilPonte.Categoria
        dbfile.Nome = Globale.ilPonte.Nome
        ' The name is cut to 255 characters for the database field.
        If dbfile.Nome.Length > 255 Then dbfile.Nome = Globale.ilPonte.Nome.Substring(0, 255)

        ' A non-empty pGUIDPerControllo overrides the model GUID in this mode, and a mismatch is
        ' logged.
        If pAvviatoDaProgettistaOCertificatore And pGUIDPerControllo <> "" Then
            If pGUIDPerControllo <> Globale.ilPonte.GUID Then
                Globale.ilPonte.GUID = pGUIDPerControllo
                LogWriter.Log.WriteMessage(String.Format("PONTI FEM: GUID del ponte non corrispondente [{0}]", dbfile.Nome), TraceEventType.Information)
            End If
        End If

        dbfile.GUID = Globale.ilPonte.GUID

        dbfile.PsiE = Globale.ilPonte.CalcoloPSI.PsiE
        dbfile.PsII = Globale.ilPonte.CalcoloPSI.PsiI
        dbfile.DisperdeVerso = "Esterno"

        dbfile.Autore = CStr(Abilitazione.CodiceClienteStrong())
        dbfile.Programma = Programma.NomeProgrammaEnh("")

        dbfile.RicavatoDa = "Analisi FEM"

        'Setto i valori per il DPR
        dbfile.FEM = True
        dbfile.FEM_nomeFile = nomefile

        dbfile.MetodoCalcolo = PonteTermico.TIPO_CALCOLO.FEM
        dbfile.StrutturaOggettoIntervento = Globale.ilPonte.VerificaHPRIMOT
        dbfile.VerificaCAM = Globale.ilPonte.VerificaCAM
        dbfile.VerificaDetrazioni = Globale.ilPonte.VerificaDetrazioni

        If Not Globale.ilPonte.VerificaSuperficiale Is Nothing Then
            dbfile.VerificaMuffe = Globale.ilPonte.VerificaSuperficiale.Verificata
            dbfile.meseCritico = Globale.ilPonte.VerificaSuperficiale.meseCritico
            dbfile.frsiMax = Globale.ilPonte.VerificaSuperficiale.frsiMax
            dbfile.frsi = Globale.ilPonte.VerificaSuperficiale.frsi
        Else
            dbfile.VerificaMuffe = False
        End If

        ' The record is written twice. The first write comes before dbfile.Id is used in the
        ' ponte-<Id>.png names, and the second stores the Immagine path.
        dbfile.writeOnDB(pNomeDB, True, 0, False, Nothing)

        nomeImm = Path.Combine(Programma.Folder_Immagini, String.Format("ponte-{0}.png", dbfile.Id.ToString))
        nomeImmTemp = Path.Combine(Globale.folderTemp, "png_ponte.png")
        ' png_ponte.png from the temp folder is the image copied to each destination.
        FileCopy(nomeImmTemp, nomeImm)
        If pAvviatoDaProgettistaOCertificatore Then
            'anche qui seguo una convenzione, copio l'immagine nella cartella dove è salvato il preventivo
            Dim nomeImmCert As String = Path.Combine(Programma.FolderTempImg(Path.GetDirectoryName(FolderTemp), ""), String.Format("ponte-{0}.png", dbfile.Id.ToString))
            FileCopy(nomeImmTemp, nomeImmCert)

            'ma nella prossima versione verrà sovrascritta con il nome corretto... questa copia serve per non fare aspettare troppo l'utente
            Dim nomeImmCert2 As String = Path.Combine(Path.GetDirectoryName(FolderTemp), "anteprime")
            If Not Directory.Exists(nomeImmCert2) Then Directory.CreateDirectory(nomeImmCert2)
            nomeImmCert2 = Path.Combine(nomeImmCert2, String.Format("ponte-{0}.png", dbfile.Id.ToString))

            FileCopy(nomeImmTemp, nomeImmCert2)
        End If

        dbfile.Immagine = nomeImm
        dbfile.writeOnDB(pNomeDB, True, 0, False, Nothing)


        If pAvviatoDaProgettistaOCertificatore Then
            ' Handlers are removed before the items are cleared so the discarded buttons no longer
            ' call NavigazioneCaricaPonte. The menu is then rebuilt from the updated list.
            For Each gruppo As ItemContainer In ItemPanel1.Items
                For Each item As ButtonItem In gruppo.SubItems
                    RemoveHandler item.Click, AddressOf NavigazioneCaricaPonte
                Next
            Next
            ItemPanel1.Items.Clear()
            NavigazioneAggiornaMenu(NavigazioneGetListaElementi())

        End If


    End Sub

    ''' <summary>
    ''' Only runs in the started-from-another-program mode. It looks the record up by the model
    ''' GUID, then by _guiddb, which replaces the model GUID when found. With no match the model is
    ''' left unchanged.
    ''' </summary>
    Private Sub IO_ApriDaDB(ByVal _guiddb As String)
        On Error Resume Next

        If Not pAvviatoDaProgettistaOCertificatore Then Exit Sub
        Dim dbfile = New PonteTermico()
        dbfile.RetrieveFromGUID(pNomeDB, Globale.ilPonte.GUID, Nothing)
        If dbfile.Id = 0 Then
            If _guiddb <> "" Then
                'provo con GUID da ws
                dbfile.RetrieveFromGUID(pNomeDB, _guiddb, Nothing)
                If dbfile.Id <> 0 Then
                    Globale.ilPonte.GUID = _guiddb
                End If
            End If
            If dbfile.Id = 0 Then Exit Sub
        End If

        'gestione campi DB
        Globale.ilPonte.Nome = dbfile.Nome

        'campi DPR
        Globale.ilPonte.VerificaHPRIMOT = dbfile.StrutturaOggettoIntervento
        Globale.ilPonte.VerificaCAM = dbfile.VerificaCAM
        Globale.ilPonte.VerificaDetrazioni = dbfile.VerificaDetrazioni
        ' Copies the name, the DPR flags and the code from the record into the model and the
        ' project control.
        ctrProgetto1.CodicePonte = dbfile.Codice
    End Sub
    ''' <summary>
    ''' Returns True when the model's GUID already exists with the same name, ignoring case, which
    ''' counts as overwriting its own record. Otherwise it returns False only when another record
    ''' has this name and a different GUID.
    ''' </summary>
    Private Function NomeAmmissibile() As Boolean
        On Error Resume Next

        Dim valGettato As String = String.Empty
        Dim dateGettato As DateTime

        If clCollezionePontiTermici.EsisteGUID(pNomeDB, Globale.ilPonte.GUID, valGettato, dateGettato) Then
            'se il nome  è uguale allora è un override,  quindi va bene
            If Globale.ilPonte.Nome.ToLower = valGettato.ToLower Then Return True
        Else
            'non esiste un elemento con quel guid
        End If

        Dim dbfile = New PonteTermico()
        dbfile.RetrieveFromName(pNomeDB, Globale.ilPonte.Nome, Nothing)
        If dbfile.Nome <> "" AndAlso dbfile.GUID <> Globale.ilPonte.GUID Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Tries Ponte termico 1.PntX, then 2 and so on, and returns the first free path. If 1 to 1000
    ''' all exist, it returns the path for 1000.
    ''' </summary>
    Private Function IO_GetNextName(ByVal cartella As String) As String
        On Error Resume Next

        Dim NuovoNomeFile As String = ""
        Dim i As Integer = 1
        Do
            NuovoNomeFile = Path.Combine(cartella, "Ponte termico " & i.ToString & ".PntX")
            If Not File.Exists(NuovoNomeFile) Then Exit Do
            i += 1
        Loop Until i > 1000
        Return NuovoNomeFile
    End Function

    ''' <summary>
    ''' Checks whether the file name is "Ponte termico " plus a number and a five-character
    ''' extension.
    ''' </summary>
    Private Function IO_IlNomeDiDefault() As Boolean
        On Error Resume Next

        Dim testo = Path.GetFileName(Globale.nomeFilePontiTermici)

        If Not testo.StartsWith("Ponte termico") Then Return False

        Dim LEN As Integer = "Ponte termico ".Length
        ' For Ponte termico 12.PntX, LEN is 14 and the length is 21, so Substring(14, 2) is "12",
        ' which is numeric, giving True.
        IO_IlNomeDiDefault = (testo.Substring(0, LEN)) = "Ponte termico " And _
              IsNumeric(testo.Substring(LEN, testo.Length - (LEN + 5)))

    End Function


    ''' <summary>
    ''' With no file yet this returns True without a dialog. Otherwise only the in-memory path, the
    ''' caption and the recent list change; no file is written here.
    ''' </summary>
    Private Function IO_CambiaNomeProgetto() As Boolean
        On Error Resume Next
        If Globale.nomeFilePontiTermici = "" Then Return True
        Dim Dialuogo As Windows.Forms.SaveFileDialog
        Dialuogo = New Windows.Forms.SaveFileDialog
        Dialuogo.FileName = Path.GetFileName(Globale.nomeFilePontiTermici)
        Dialuogo.InitialDirectory = Path.GetDirectoryName(Globale.nomeFilePontiTermici)
        Dialuogo.Filter = My.Resources.PONTE_TERMICO_PntX_PntX
        If Dialuogo.ShowDialog = windows.forms.DialogResult.OK Then
            Globale.nomeFilePontiTermici = Dialuogo.FileName
            Modo_AggiornaCaption()
            IO_PushFile(True)
            btnRecenti_Aggiorna.RaiseClick(eEventSource.Code)
            Dialuogo = Nothing
            Return True
        Else
            Dialuogo = Nothing
            Return False
        End If

    End Function


    Private Sub IO_SvuotaTemp()
        On Error Resume Next
        ' Deletes every file directly in FolderTemp, then the xslt and Allegati subfolders. Other
        ' subfolders are left in place.
        Dim Files As String() = CType(Directory.GetFiles(FolderTemp).Clone(), String())
        If ProgressBar.Visible Then ProgressBar.Maximum = Files.Length

        For Each file As String In Files
            If ProgressBar.Visible Then
                ProgressBar.Increment(1)
                StatusStrip1.Refresh()
            End If

            If IO.File.Exists(file) Then IO.File.Delete(file)
        Next


        Dim Folders As New List(Of String)
        Folders.Add("xslt")
        Folders.Add("Allegati")

        For Each Folder As String In Folders
            Dim cartella As String = Path.Combine(FolderTemp, Folder)
            If Directory.Exists(cartella) Then
                Files = CType(Directory.GetFiles(cartella).Clone(), String())

                ' The progress bar maximum is reset for each folder's file count.
                If ProgressBar.Visible Then ProgressBar.Maximum = Files.Length
                For Each file As String In Files
                    If ProgressBar.Visible Then
                        ProgressBar.Increment(1)
                        StatusStrip1.Refresh()
                    End If
                    If IO.File.Exists(file) Then IO.File.Delete(file)
                Next
                IO.Directory.Delete(cartella, True)
            End If
        Next


    End Sub

    ''' <summary>
    ''' On a failed check the form closes and End stops the process at once.
    ''' </summary>
    Public Sub Generale_controllaChiaveNelProgramma()
        If Not Abilitazione.Generale_controllaChiaveNelProgramma() Then
            Me.Close()
            End
        End If
    End Sub

    ''' <summary>
    ''' Stops immediately in DEMO builds. In trial mode a start-up error, or the trial switching on
    ''' DEMO, terminates the program. Otherwise a True from controllaPresenzaChiaveAllAvvio
    ''' terminates it.
    ''' </summary>
    Private Sub init_controllaPresenzaChiaveAllAvvio()
        On Error Resume Next

        If Programma.VersioneDEMO Then Exit Sub

        If Programma.IsProva Then
            ' Clearing Err first means the check below sees only errors raised by
            ' Prova_AvviaModalitaProva.
            Err.Clear()
            Prova_AvviaModalitaProva()
            If Err.Number <> 0 Then
                MsgBox(My.Resources.Installazione_non_corretta, MsgBoxStyle.Information, My.Resources.Attenzione)
                Me.Close()
                Application.Exit()
                End
            End If
            If Programma.VersioneDEMO Then
                Me.Close()
                Application.Exit()
                End
            End If
        Else
            If Abilitazione.controllaPresenzaChiaveAllAvvio() Then
                Me.Close()
                Application.Exit()
                End
            End If
        End If

    End Sub
End Class
