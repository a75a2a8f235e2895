' Handles the current project's working folder: unpacking the project archive, sorting the
' extracted files, packing the folder back into the archive, checking archives, and "save as"
' conversion between report kinds. IO_DecomprimiProgettoCorrente copies the archive at
' PathRelXCorrente to PathRelXCorrente_Temp and extracts it into FolderTemp.
' IO_SpostaFileDopoOnBoarding then moves extracted files into subfolders.
' IO_ComprimiProgettoCorrente and IO_Comprimi pack FolderTemp into the temp archive and copy it
' over the real path. All of them share Strumenti.Programma's paths, FolderTemp and
' progettoCorrente. Most methods run under On Error Resume Next, so a failing statement is skipped
' and the next one runs.
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Allegati
Imports System.Text
Imports TERMOLOG.Strumenti.Statistica
Imports TERMOLOG.Archivi.Edificio

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Comandi IO"
    ''' <summary>
    ''' Returns True only when FolderTemp holds no files at its top level (GetFiles without a
    ''' pattern does not search subfolders). Exit Function returns the default value, False.
    ''' </summary>
    Private Function IO_TEMP_Vuota() As Boolean
        On Error Resume Next

        If System.IO.Directory.GetFiles(FolderTemp).Length > 0 Then
            Exit Function
        End If

        Return True

    End Function

    ''' <summary>
    ''' Moves extracted files by pattern into subfolders of FolderTemp: modelling XML into Input,
    ''' attachment data into Allegati, and CENED files into CENED. It then copies the project image
    ''' to the top level and renames .pntx files whose names contain an apostrophe.
    ''' </summary>
    Public Sub IO_SpostaFileDopoOnBoarding()
        On Error Resume Next


        'SPOSTO I FILE DI MODELLAZIONE Dentro CARTELLA I/O

        Dim listafiletrasf As New List(Of String)(New String() {
            "ZR_Ramificazioni_*.xml", "ZR_Collezione_Apparecchiature_UmDeum_*.xml", "Locale_Collezione_Servizio_Ventilazione_*.xml"})

        ' Kept index-aligned with listafiletrasf: entry i names the subfolder for pattern i, so
        ' every Add to one list needs a matching Add to the other.
        Dim listafileTrasfFolderDest As New List(Of String)(New String() {
            "Input", "Input", "Input"})

        listafiletrasf.Add("Allegati.xml")
        listafileTrasfFolderDest.Add("Allegati")

        listafiletrasf.Add("lastcat.txt")
        listafileTrasfFolderDest.Add("Allegati")


        Dim pathdest As String
        Dim strfiletrasf As String = ""
        Dim listaFiles As String()

        Allegati.clCollezione_Allegati.Sposta(FolderTemp)


        'SPOSTO I FILE CENED Dentro CARTELLA CENED
        listafiletrasf.Add("NZEB_*.xml")
        listafileTrasfFolderDest.Add("CENED")

        listafiletrasf.Add("*finale*.xml")
        listafileTrasfFolderDest.Add("CENED")

        ' Patterns are searched in list order and the search includes subfolders, so a file
        ' matching two patterns ends up in the folder of the later one. For example,
        ' "X_finale.xml" under Input would be found again by "*finale*.xml" and moved to CENED.
        For i As Integer = 0 To listafiletrasf.Count - 1

            'trovo i files
            listaFiles = System.IO.Directory.GetFiles(FolderTemp, listafiletrasf(i), IO.SearchOption.AllDirectories)

            If listaFiles IsNot Nothing Then

                If listaFiles.Length > 0 Then

                    ' The destination is always a direct subfolder of FolderTemp, named by the
                    ' parallel list.
                    pathdest = IO.Path.Combine(FolderTemp, listafileTrasfFolderDest(i))

                    For Each filesorgente In listaFiles

                        strfiletrasf = System.IO.Path.GetFileName(filesorgente)
                        strfiletrasf = IO.Path.Combine(pathdest, strfiletrasf)

                        ' File.Move does not overwrite, so an existing destination file is deleted
                        ' first. A file already in its destination is left where it is.
                        If Not String.Equals(IO.Path.GetFullPath(filesorgente), IO.Path.GetFullPath(strfiletrasf), StringComparison.OrdinalIgnoreCase) Then
                            If IO.File.Exists(strfiletrasf) Then
                                IO.File.Delete(strfiletrasf)
                            End If

                            IO.File.Move(filesorgente, strfiletrasf)
                        End If

                    Next

                End If
            End If

        Next


        ' When the project image is not at the top of FolderTemp but exists under Allegati, it is
        ' copied (not moved) to the top level. Both copies then exist.
        If ClGlobal.prog.Immagine <> "" Then

            strfiletrasf = My.Computer.FileSystem.GetName(ClGlobal.prog.Immagine)
            strfiletrasf = Path.Combine(FolderTemp, strfiletrasf)

            If File.Exists(strfiletrasf) = False Then

                strfiletrasf = My.Computer.FileSystem.GetName(ClGlobal.prog.Immagine)
                strfiletrasf = Path.Combine(FolderTemp, "Allegati\" & strfiletrasf)

                Dim strattacco As String = My.Computer.FileSystem.GetName(ClGlobal.prog.Immagine)
                strattacco = Path.Combine(FolderTemp, strattacco)


                If File.Exists(strfiletrasf) Then
                    File.Copy(strfiletrasf, strattacco)
                End If

            End If

        End If


        'Sposto i PNTx contenenti l'apostrofo nel nome.
        listaFiles = System.IO.Directory.GetFiles(FolderTemp, "*.pntx", IO.SearchOption.TopDirectoryOnly)
        If listaFiles IsNot Nothing AndAlso listaFiles.Length > 0 Then
            Dim filetmp As String


            For Each pntx As String In listaFiles

                If System.IO.Path.GetFileName(pntx).Contains("'") = True Then
                    filetmp = Path.Combine(FolderTemp, System.IO.Path.GetFileName(pntx).Replace("'", "`"))

                    If Not File.Exists(filetmp) Then
                        System.IO.File.Copy(pntx, filetmp)

                        If File.Exists(filetmp) Then
                            System.IO.File.Delete(pntx)
                        End If
                    End If

                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the temp copy of the archive from the real project file, together with its ".ext"
    ''' sidecar, then extracts it into FolderTemp.
    ''' </summary>
    Public Sub IO_DecomprimiProgettoCorrente()
        On Error Resume Next

        ' Directory.Delete without the recursive flag removes only an empty directory at the temp
        ' archive path. Without it, the following File.Copy could not write a file there.
        If System.IO.Directory.Exists(Strumenti.Programma.PathRelXCorrente_Temp) Then
            System.IO.Directory.Delete(Strumenti.Programma.PathRelXCorrente_Temp)
        End If

        System.IO.File.Copy(Strumenti.Programma.PathRelXCorrente, Strumenti.Programma.PathRelXCorrente_Temp, True)

        ' The sidecar shares the archive's folder and base name: "D:\Lavori\casa.relx" gives
        ' "D:\Lavori\casa.ext".
        Dim oldFileEXT = IO.Path.Combine(IO.Path.GetDirectoryName(Strumenti.Programma.PathRelXCorrente), $"{IO.Path.GetFileNameWithoutExtension(Strumenti.Programma.PathRelXCorrente)}.ext")
        Dim newFileEXT = IO.Path.Combine(IO.Path.GetDirectoryName(Strumenti.Programma.PathRelXCorrente_Temp), $"{IO.Path.GetFileNameWithoutExtension(Strumenti.Programma.PathRelXCorrente_Temp)}.ext")
        ' When the project has no sidecar, a leftover one next to the temp archive is deleted, so
        ' a later save cannot pick up another project's .ext.
        If IO.File.Exists(oldFileEXT) Then IO.File.Copy(oldFileEXT, newFileEXT, True) Else If IO.File.Exists(newFileEXT) Then IO.File.Delete(newFileEXT)

        Zippatore.Decomprimi(Strumenti.Programma.PathRelXCorrente_Temp, FolderTemp)

        ' Waits on the Core zip job right after extraction, so the caller sees FolderTemp only
        ' after that wait.
        Zippatore.Wait(Zippatore.E_ZIP.Core)

    End Sub

    ''' <summary>
    ''' Registers a lock on the current project file. If the file is locked, it either clears a
    ''' stale lock of this user's or warns that the file opens read-only.
    ''' </summary>
    Private Sub IO_CreaFileReadOnly()
        On Error Resume Next

        Strumenti.Programma.GestioneFileReadOnly.SetFile(Strumenti.Programma.PathRelXCorrente)
        Strumenti.Programma.GestioneFileReadOnly.CreaFileLock()

        If Strumenti.Programma.GestioneFileReadOnly.IsReadOnly Then

            If strumenti.Programma.GestioneFileReadOnly.IsMine Then

                ' The count includes the running process itself. A result of 1 means no other
                ' instance is running, so a lock owned by this user is stale and gets deleted and
                ' recreated.
                If System.Diagnostics.Process.GetProcessesByName(My.Application.Info.AssemblyName).Length = 1 Then
                    If System.IO.File.Exists(Strumenti.Programma.GestioneFileReadOnly.NomeFileLock) Then System.IO.File.Delete(Strumenti.Programma.GestioneFileReadOnly.NomeFileLock)
                    Strumenti.Programma.GestioneFileReadOnly.SetFile(Strumenti.Programma.PathRelXCorrente)
                    Strumenti.Programma.GestioneFileReadOnly.CreaFileLock()
                Else
                    MsgBox("Attenzione! Hai già aperto il file richiesto." & vbCrLf & "Lo apro in sola lettura. In questo caso le modifiche verranno salvate in una copia di backup.", MsgBoxStyle.Exclamation, "TERMOLOG")
                End If

            Else
                MsgBox(String.Format("Attenzione! Il file richiesto è già aperto da [{0}]." & vbCrLf & "Lo apro in sola lettura. In questo caso le modifiche verranno salvate in una copia di backup.", Strumenti.Programma.GestioneFileReadOnly.AutoreLock), MsgBoxStyle.Exclamation, "TERMOLOG")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Tests the archive. On failure, it records a corruption statistic whose kind is chosen by the
    ''' lower-cased extension: ".RELX" maps to relx_corrotti. Any extension not listed, such as
    ''' ".zip", keeps the default cerx_corrotti.
    ''' </summary>
    Public Function IO_TestaFileCompresso(ByVal nomeFile As String) As Boolean
        On Error Resume Next

        If Strumenti.Zip.TestaArchivioCompresso(nomeFile) Then
            Return True
        Else

            Dim C As Statistica.E_STATISTICA = Statistica.E_STATISTICA.cerx_corrotti

            Select Case IO.Path.GetExtension(nomeFile).ToLower

                Case ".relx"
                    C = Statistica.E_STATISTICA.relx_corrotti

                Case ".cerx"
                    C = Statistica.E_STATISTICA.cerx_corrotti

                Case ".bonx"
                    C = Statistica.E_STATISTICA.bonx_corrotti

            End Select

            Stat_Funzione(C, abilitazione.EmailCliente, abilitazione.CodiceClienteStrong, "FILE_CORROTTO - " & System.IO.Path.GetFileName(nomeFile))

            Return False

        End If

    End Function

    ''' <summary>
    ''' Extracts only relazione.rel and ProgettoCorrente.xml into Folder_Temp2\Test. It returns one
    ''' bulleted line (middle dot, U+00B7) for each entry that failed to appear, so an empty string
    ''' means both were extracted.
    ''' </summary>
    Public Function IO_TestaFile(ByVal nomeFile As String) As String
        On Error Resume Next

        Dim messaggio As New StringBuilder
        Dim strPathExpTMP1 As String
        Dim pathew As String

        'decomprimo il file
        strPathExpTMP1 = System.IO.Path.Combine(Strumenti.Programma.Folder_Temp2, "Test")


        ' The test folder is recreated empty so files from an earlier test cannot count as found,
        ' and it is removed again before returning.
        If System.IO.Directory.Exists(strPathExpTMP1) Then System.IO.Directory.Delete(strPathExpTMP1, True)
        System.IO.Directory.CreateDirectory(strPathExpTMP1)


        Strumenti.Zip.DecomprimiSingoloFile(strPathExpTMP1, nomeFile, "relazione.rel")
        Strumenti.Zip.DecomprimiSingoloFile(strPathExpTMP1, nomeFile, "ProgettoCorrente.xml")

        pathew = IO.Path.Combine(strPathExpTMP1, "relazione.rel")
        If Not System.IO.File.Exists(pathew) Then
            messaggio.AppendLine("  " & ChrW(183) & My.Resources._Errore_durante_la_lettura_dei)
        End If

        pathew = IO.Path.Combine(strPathExpTMP1, "ProgettoCorrente.xml")
        If Not System.IO.File.Exists(pathew) Then
            messaggio.AppendLine("  " & ChrW(183) & My.Resources._Errore_durante_la_lettura_dei0)
        End If

        If System.IO.Directory.Exists(strPathExpTMP1) Then System.IO.Directory.Delete(strPathExpTMP1, True)

        Return messaggio.ToString

    End Function

    Public Function IO_QualcosaAperto() As Boolean
        On Error Resume Next

        If progettoCorrente Is Nothing Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Packs the working folder into the project file while a wait form is shown. On success it
    ''' rotates backups: the old ".back" becomes ".back.old", then the new temp archive becomes
    ''' ".back". After two successful saves, ".back.old" holds the earlier save.
    ''' </summary>
    Public Function IO_ComprimiProgettoCorrente() As Boolean
        On Error Resume Next

        Me.Enabled = False
        Dim cur As Cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        ' The last-file setting is updated before the attempt, whatever the result.
        My.Settings.NomeUltimoFile = Strumenti.Programma.PathRelXCorrente

        Dim ErroreAccedereFile As String = ""
        Dim myForm As New frmSalva
        myForm.Show()
        ' Lets the wait form paint before the compression blocks the UI thread.
        Application.DoEvents()
        myForm.Refresh()

        Dim pRes As Boolean

        pRes = IO_Comprimi(True, ErroreAccedereFile)

        ' A failed compression leaves both backup files untouched.
        If Not pRes Then

        Else

            If IO.File.Exists(Strumenti.Programma.PathRelXCorrente & ".back") Then
                IO.File.Copy(Strumenti.Programma.PathRelXCorrente & ".back", Strumenti.Programma.PathRelXCorrente & ".back.old", True)
            End If

            IO.File.Copy(Strumenti.Programma.PathRelXCorrente_Temp, Strumenti.Programma.PathRelXCorrente & ".back", True)

        End If

        ' The cursor and enabled state are restored on both paths before the wait form closes.
        Me.Cursor = cur
        Me.Enabled = True

        myForm.Hide()
        myForm.Close()

        Application.DoEvents()

        LogWriter.Log.WriteMessage("I/O: compressione lavoro corrente con esito " & pRes, TraceEventType.Information)

        Return pRes

    End Function

    ''' <summary>
    ''' Packs all of FolderTemp into PathRelXCorrente_Temp, then copies that archive over the real
    ''' file, plus the .ext sidecar when Comprimi reports one. It returns True only when both steps
    ''' succeed and the file is not read-only. fileBloccato is filled by Comprimi and shown in the
    ''' error text.
    ''' </summary>
    Private Function IO_Comprimi(ByVal mostraErrori As Boolean, ByRef fileBloccato As String) As Boolean
        Dim pRes As Boolean

        Dim pResComprimiEXT As Boolean
        Try
            pRes = Strumenti.Zip.Comprimi(FolderTemp, "*.*", Strumenti.Programma.PathRelXCorrente_Temp, False, fileBloccato, Nothing, pResComprimiEXT)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            pRes = False
        End Try

        If Not pRes Then
            If mostraErrori Then MsgBox(My.Resources.Non_è_possibile_salvare_la_rel & vbCr & _
                        My.Resources.Verifica_di_non_aver_lasciato_ & fileBloccato, MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground, "TERMOLOG")
            Return False
        Else

            ' A read-only project returns False even after a successful compression, so the caller
            ' does not rotate backups. With mostraErrori False, no desktop copy is made either.
            If strumenti.Programma.GestioneFileReadOnly.IsReadOnly Then
                Try
                    If mostraErrori Then
                        Dim messaggio As String = String.Format("La relazione [{0}] è stata aperta in sola lettura e pertanto non è possibile salvare le modifiche.", strumenti.Programma.PathRelXCorrente) & vbCrLf & vbCrLf & _
                            "Creo e ti mostro una copia di backup della relazione corrente." & vbCrLf & _
                            "Ricordati che il file presente nel percorso originale non è aggiornato con le tue ultime modifiche. "
                        MsgBox(messaggio, MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground, "TERMOLOG")
                        ' The desktop copy goes to a "Backup <program name>" folder, keeps the
                        ' project file's name, and overwrites an earlier backup of the same name.
                        Dim pathDesktop As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Desktop, "Backup " & Strumenti.Programma.NomeProgrammaEnh(""))
                        If Not IO.Directory.Exists(pathDesktop) Then IO.Directory.CreateDirectory(pathDesktop)
                        Dim strAttacco As String = IO.Path.Combine(pathDesktop, IO.Path.GetFileName(Strumenti.Programma.PathRelXCorrente))
                        IO.File.Copy(Strumenti.Programma.PathRelXCorrente_Temp, strAttacco, True)
                        System.Diagnostics.Process.Start(pathDesktop, strAttacco)
                    End If
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                End Try
                Return False
            End If

            Try
                IO.File.Copy(Strumenti.Programma.PathRelXCorrente_Temp, strumenti.Programma.PathRelXCorrente, True)

                ' The sidecar is copied only when Comprimi reported producing it, from the temp
                ' archive's folder to the real file's folder with the same base-name rule.
                If pResComprimiEXT Then
                    Dim oldFileEXT As String = IO.Path.Combine(IO.Path.GetDirectoryName(Strumenti.Programma.PathRelXCorrente_Temp), $"{IO.Path.GetFileNameWithoutExtension(Strumenti.Programma.PathRelXCorrente_Temp)}.ext")
                    Dim newFileEXT As String = IO.Path.Combine(IO.Path.GetDirectoryName(strumenti.Programma.PathRelXCorrente), $"{IO.Path.GetFileNameWithoutExtension(strumenti.Programma.PathRelXCorrente)}.ext")
                    If pResComprimiEXT Then IO.File.Copy(oldFileEXT, newFileEXT, True)
                End If

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                pRes = False
            End Try


            ' A failed copy to the real path falls back to the same desktop backup as the
            ' read-only case, so the packed archive is not lost.
            If Not pRes Then
                If mostraErrori Then
                    Dim messaggio As String = String.Format("Non riesco ad accedere alla relazione [{0}].", strumenti.Programma.PathRelXCorrente) & vbCrLf & _
                        "La cartella potrebbe essere non raggiungibile o il file in sola lettura." & vbCrLf & vbCrLf & _
                        "Creo e ti mostro una copia di backup della relazione corrente."
                    MsgBox(messaggio, MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground, "TERMOLOG")
                    Dim pathDesktop As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Desktop, "Backup " & Strumenti.Programma.NomeProgrammaEnh(""))
                    If Not IO.Directory.Exists(pathDesktop) Then IO.Directory.CreateDirectory(pathDesktop)
                    Dim strAttacco As String = IO.Path.Combine(pathDesktop, IO.Path.GetFileName(Strumenti.Programma.PathRelXCorrente))


                    IO.File.Copy(Strumenti.Programma.PathRelXCorrente_Temp, strAttacco, True)
                    System.Diagnostics.Process.Start(pathDesktop, strAttacco)

                End If
                Return False
            Else
                Return True
            End If
        End If
    End Function

    Private Function IO_CompattaMDB(ByVal forza As Boolean) As Boolean
        On Error Resume Next
        Return True

    End Function

    ''' <summary>
    ''' Saves the current project under a new name with ForzaPdcx set. It needs a saved .relx, .cerx
    ''' or .bonx project. Autosave is held off for the whole dialog and re-enabled whatever the
    ''' dialog returns.
    ''' </summary>
    Private Sub IO_SalvaComePDCX()
        Dim strNewFile As String

        strNewFile = Strumenti.Programma.PathRelXCorrente
        If strNewFile = "" Then
            MsgBox(My.Resources.E_prima_necessario_salvare_il_, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        If Not (strNewFile.ToLower.EndsWith(".relx") OrElse strNewFile.ToLower.EndsWith(".cerx") OrElse strNewFile.ToLower.EndsWith(".bonx")) Then
            MsgBox(My.Resources.Non_posso_effettuare_il_salvat, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        IO_AutoSave_InibisciTemporaneo(True)

        Dim frmSC As New frmSalvaCome
        frmSC.ForzaRelx = False
        frmSC.ForzaCerx = False
        frmSC.ForzaPdcx = True
        If frmSC.ShowDialog() = Windows.Forms.DialogResult.OK Then
            IO_Trasforma_Rel_Cer_PDC(frmSC.nomeProgettoDaSalvare, False, True)
        End If

        IO_AutoSave_InibisciTemporaneo(False)


    End Sub

    ''' <summary>
    ''' Same guards as the PDCX variant. A Superbonus designer project forced to relx goes through
    ''' the Superbonus export; every other case uses IO_Trasforma_Rel_Cer without forcing the file
    ''' open or forcing Superbonus.
    ''' </summary>
    Public Sub IO_SalvaCome(Optional ByVal ForzaRelx As Boolean = False, Optional ByVal ForzaCerx As Boolean = False)
        On Error Resume Next

        Dim pathOld As String = Strumenti.Programma.PathRelXCorrente
        If pathOld = "" Then
            MsgBox(My.Resources.E_prima_necessario_salvare_il_, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        If Not pathOld.ToLower.EndsWith(".relx") AndAlso Not pathOld.ToLower.EndsWith(".cerx") AndAlso Not pathOld.ToLower.EndsWith(".bonx") Then
            MsgBox(My.Resources.Non_posso_effettuare_il_salvat, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        IO_AutoSave_InibisciTemporaneo(True)

        Dim myForm As New frmSalvaCome
        myForm.ForzaRelx = ForzaRelx
        myForm.ForzaCerx = ForzaCerx

        If myForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Archivi.ClGlobal.prog.SuperBonusProgettista AndAlso ForzaRelx Then
                IO_EsportaSuperBonusPerProgetto(myForm.nomeProgettoDaSalvare, False, False)
            Else
                IO_Trasforma_Rel_Cer(myForm.nomeProgettoDaSalvare, False, False, True)
            End If
        End If

        IO_AutoSave_InibisciTemporaneo(False)


    End Sub

    ''' <summary>
    ''' Writes a copy of the current project to nomeProgettoDaSalvare as the kind given by its
    ''' extension, then restores the original settings and saves the original again at its own path.
    ''' It asks before opening the new file in its module unless forzaApriFile is set.
    ''' </summary>
    Private Sub IO_Trasforma_Rel_Cer(ByVal nomeProgettoDaSalvare As String, ByVal forzaApriFile As Boolean, ByVal forzaSuperbonus As Boolean, Optional avviaModulo As Boolean = True)
        On Error Resume Next
        Dim pathOld As String = Strumenti.Programma.PathRelXCorrente
        Dim boolCerx As Boolean

        ' ".bonx" is treated like ".relx". An unlisted extension leaves boolCerx at its default,
        ' False.
        If nomeProgettoDaSalvare.ToLower.EndsWith(".relx") Then

            boolCerx = False

        ElseIf nomeProgettoDaSalvare.ToLower.EndsWith(".cerx") Then

            boolCerx = True

        ElseIf nomeProgettoDaSalvare.ToLower.EndsWith(".bonx") Then
            boolCerx = False

        End If

        ' B_picco of bordering buildings is recomputed for the target kind and written to the
        ' working database before the new file is saved.
        Dim clectmp As New clCollezione_ZoneConfinanti(progettoCorrente, FolderTemp) : Dim B_picco As Double

        clectmp.RetrieveFromDB_SoloEdificiConfinanti(Nothing, False)
        For Each zcc In clectmp
            B_picco = clZonaConfinante.Aggiorna_B_Picco_EdificioConfinante(boolCerx, progettoCorrente, zcc.bool_OccupazioneContinua, zcc.bool_StessoFabbricato, zcc.Uim, zcc.Uem, zcc.Pindex)
            zcc.B_picco = B_picco
            zcc.WriteOnDB(Nothing, Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp))
        Next
        clectmp = Nothing

        ' Snapshot of every flag changed below, restored once the new file has been written.
        Dim imposta_Superbonus As Boolean = progettoCorrente.SuperBonus
        Dim imposta_SoloCertificazione As Boolean = progettoCorrente.SoloCERTIFICAZIONE

        Dim cperinv As Boolean = progettoCorrente.EseguiCalcoloProgetto_Invernale
        Dim cperest As Boolean = progettoCorrente.EseguiCalcoloProgetto_Estivo
        Dim Analitico_capTerm As Boolean = progettoCorrente.boolAnalitico_CapacitaTermica
        Dim Analitico_pontiT As Boolean = progettoCorrente.boolAnalitico_PontiTermici
        Dim Analitico_vercoTE As Boolean = progettoCorrente.boolAnalitico_StruttureVersoTerreno
        Dim Analitico_zoneconf As Boolean = progettoCorrente.boolAnalitico_ZoneConfinanti

        progettoCorrente.SoloProgettoPDC = False

        ' A relx/bonx target enables design calculations only where they are permitted. A cerx
        ' target is certification-only with design calculations off, and Superbonus is forced on
        ' when pAvviatoSuperbonus is set.
        If Not boolCerx Then
            progettoCorrente.SoloCERTIFICAZIONE = False
            progettoCorrente.SuperBonus = forzaSuperbonus
            progettoCorrente.EseguiCalcoloProgetto_Invernale = progettoCorrente.Permetto_CalcoloProgetto_Invernale
            progettoCorrente.EseguiCalcoloProgetto_Estivo = progettoCorrente.Permetto_CalcoloProgetto_Estivo
        Else
            progettoCorrente.SoloCERTIFICAZIONE = True
            progettoCorrente.SuperBonus = If(pAvviatoSuperbonus, True, forzaSuperbonus)
            progettoCorrente.EseguiCalcoloProgetto_Invernale = False
            progettoCorrente.EseguiCalcoloProgetto_Estivo = False
        End If

        ctrHOME_datiGenerali1.Paletti_MetodoTabellareAnalitico()

        progettoCorrente.Salva(False)

        Relazione_aggiornaTuttoCon_ProgettoCorrente(True)

        ' SuperBonus is applied again after the save and refresh, so IO_Salva writes the target's
        ' value.
        If Not boolCerx Then
            progettoCorrente.SuperBonus = forzaSuperbonus
        Else
            progettoCorrente.SuperBonus = If(pAvviatoSuperbonus, True, forzaSuperbonus)
        End If

        If Not ClGlobal.motoreh Is Nothing Then
            ClGlobal.motoreh.Salva(ClGlobal.File_MotoreH)
        End If

        ' The flag file is written as "0" before packing the new file and as "1" before re-saving
        ' the original.
        If ApeSmart Then
            Dim pathew As String
            pathew = IO.Path.Combine(FolderTemp, "apesmart.txt")
            IO.File.WriteAllText(pathew, "0")
        End If

        ' PathRelXCorrente temporarily points at the new file so IO_Salva writes there. It must be
        ' restored before the second IO_Salva.
        Strumenti.Programma.PathRelXCorrente = nomeProgettoDaSalvare
        IO_Salva()

        clectmp = New clCollezione_ZoneConfinanti(progettoCorrente, FolderTemp)
        clectmp.RetrieveFromDB_SoloEdificiConfinanti(Nothing, False)
        For Each zcc In clectmp
            ' The flag is inverted here, so B_picco is recomputed for the kind opposite to the
            ' target before the original is saved again.
            B_picco = clZonaConfinante.Aggiorna_B_Picco_EdificioConfinante(Not boolCerx, progettoCorrente, zcc.bool_OccupazioneContinua, zcc.bool_StessoFabbricato, zcc.Uim, zcc.Uem, zcc.Pindex)
            zcc.B_picco = B_picco
            zcc.WriteOnDB(Nothing, Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp))
        Next
        clectmp = Nothing


        ' SoloCERTIFICAZIONE gets back the value the original had before the conversion.
        progettoCorrente.SoloCERTIFICAZIONE = imposta_SoloCertificazione

        progettoCorrente.SuperBonus = imposta_Superbonus
        progettoCorrente.EseguiCalcoloProgetto_Invernale = cperinv
        progettoCorrente.EseguiCalcoloProgetto_Estivo = cperest
        ctrHOME_datiGenerali1.StoCaricandoIDati = True
        ' The analytic flags are restored after this call, so the saved values replace whatever it
        ' sets for them.
        ctrHOME_datiGenerali1.Paletti_MetodoTabellareAnalitico()
        ctrHOME_datiGenerali1.StoCaricandoIDati = False
        progettoCorrente.boolAnalitico_CapacitaTermica = Analitico_capTerm
        progettoCorrente.boolAnalitico_PontiTermici = Analitico_pontiT
        progettoCorrente.boolAnalitico_StruttureVersoTerreno = Analitico_vercoTE
        progettoCorrente.boolAnalitico_ZoneConfinanti = Analitico_zoneconf

        progettoCorrente.Salva(False)

        Relazione_aggiornaTuttoCon_ProgettoCorrente(True)

        progettoCorrente.SuperBonus = imposta_Superbonus

        If Not ClGlobal.motoreh Is Nothing Then
            ClGlobal.motoreh.Salva(ClGlobal.File_MotoreH)
        End If

        'Ripristino il percorso
        Strumenti.Programma.PathRelXCorrente = pathOld

        If ApeSmart Then
            Dim pathew As String
            pathew = IO.Path.Combine(FolderTemp, "apesmart.txt")
            IO.File.WriteAllText(pathew, "1")
        End If

        ' Repacks the working folder into the original path with the restored settings.
        IO_Salva()


        ' When forzaApriFile is False, answering No ends here without starting any module.
        If Not forzaApriFile Then


            If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_cre, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                Return

            End If

        End If

        ' A cerx target opens in the Certificatore module, and every other kind, .bonx included,
        ' opens in Progettista.
        If avviaModulo Then
            If boolCerx Then

                Moduli.ModuloAvvia(Moduli.Modulo.Certificatore, nomeProgettoDaSalvare, False)

            Else
                Moduli.ModuloAvvia(Moduli.Modulo.Progettista, nomeProgettoDaSalvare, False)

            End If
        End If


    End Sub

#End Region

End Class
