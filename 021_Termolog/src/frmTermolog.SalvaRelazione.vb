' Saves the open report. Pending edits in whichever tab is showing are flushed first. Then
' ignew.xml, the thumbnail, the flag text files, the project and the engine are written into
' FolderTemp and the shared project state. Last, IO_ComprimiProgettoCorrente runs, and only its
' success marks the project saved. IO_SalvaEComprimi_Relazione runs this whole path, while
' IO_SalvaFileFondamentali1, 2 and 3 repeat its steps in three pieces; IO_CheckPermessi tests that
' the temp files are not locked. IO_Trasforma_Rel_Cer_PDC switches the shared progettoCorrente and
' PathRelXCorrente to write a PDC copy, then restores them and saves the original again.
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm


#Region "   GENERALI"

    ''' <summary>
    ''' Returns True only when every file listed in FolderTemp can be opened for exclusive
    ''' read-write; the first locked file ends the scan with False. ldb is set only on failure: True
    ''' when the locked file ends in relazione.ldb, where pNoMsgb is raised instead of showing a
    ''' message, and False for any other file after a critical message. On success the caller's
    ''' value is left unchanged.
    ''' </summary>
    Private Function IO_CheckPermessi(ByRef ldb As Boolean) As Boolean

        ' The listing is taken before ApriChiudi runs, so a file that call creates in FolderTemp
        ' is not tested.
        Dim arrfiles() As String = Directory.GetFiles(FolderTemp).Clone

        clDatabase.ApriChiudi(Programma.Nome_dbRelazioneCorrente(FolderTemp))

        For Each item As String In arrfiles
            Try
                ' FileShare.None makes the open fail while any other handle still holds the file;
                ' the stream is closed at once because only the attempt matters.
                Dim fs = File.Open(item, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                fs.Close()
            Catch ex As Exception

                ' The match is case-insensitive and on the end of the full path, so
                ' C:\tmp\Relazione.LDB also matches.
                If item.ToLower.EndsWith("relazione.ldb") Then
                    pNoMsgb = True
                    ldb = True
                    Return False
                Else
                    MsgBox(My.Resources.Attenzione_non_posso_eseguire_ & Path.GetFileName(item) & My.Resources._è_bloccato_Attendi_qualche_is, MsgBoxStyle.Critical, "TERMOLOG")
                    ldb = False
                    'non ho salvato in quanto l'utente potrebbe aver digitto un nuvo nome che non è andato a buon fine
                    Return False
                End If

            End Try
        Next

        Return True

    End Function


    ''' <summary>
    ''' Returns True when the report is saved or nothing needs saving (pterminato set, or the user
    ''' answers No), and False on Cancel, a refused rename or failed compression. chiamatoDaUtente
    ''' False means an implicit save that asks the user first; True skips the question, and ConNome
    ''' then forces the rename as in save-as. When IO_PuòSalvare refuses, the project is still saved
    ''' and compressed.
    ''' </summary>
    Public Function IO_SalvaEComprimi_Relazione(ByVal chiamatoDaUtente As Boolean, Optional ByVal ConNome As Boolean = False) As Boolean
        ' With On Error Resume Next a failing step is skipped and the rest still runs, so the
        ' result depends only on the explicit Return branches and the compression outcome.
        On Error Resume Next
        If pterminato = True Then Return True

        'gestisce il caso di salvataggio schemnario da open
        If IO_PuòSalvare(False) Then


            If chiamatoDaUtente = False Then
                'presentazione dialogo per salvataggio

                Dim Nomeprog As String = Programma.PathRelXCorrente
                ' Keeps the text between the last backslash and the last dot:
                ' C:\Progetti\casa.relx gives casa.
                Nomeprog = Nomeprog.Substring(Nomeprog.LastIndexOf("\") + 1)
                Nomeprog = Nomeprog.Substring(0, Nomeprog.LastIndexOf("."))

                ' OkCancel (1) plus AbortRetryIgnore (2) add up to 3, the YesNoCancel button set,
                ' shown with the Information icon, so only Yes, No or Cancel can come back. On Yes
                ' a report still under its default name must be renamed first.
                Select Case MsgBox(My.Resources.Vuoi_salvare_la_relazione_corr & Nomeprog & "]?", CType(CType(MsgBoxStyle.Information + MsgBoxStyle.OkCancel, MsgBoxStyle) + MsgBoxStyle.AbortRetryIgnore, MsgBoxStyle), "TERMOLOG")


                    Case MsgBoxResult.Yes
                        If IO_IlNomeDiDefault_Relazione() Then
                            If IO_CambiaNomeProgetto_Relazione() = False Then Return False
                        End If
                    Case MsgBoxResult.No
                        Return True
                    Case MsgBoxResult.Cancel
                        Return False
                End Select

            Else

                ' Save-as always asks for a name; a plain save asks only while the report still
                ' has its default name.
                If ConNome = True Then
                    If IO_CambiaNomeProgetto_Relazione() = False Then Return False
                Else
                    If IO_IlNomeDiDefault_Relazione() Then
                        If Me.IO_CambiaNomeProgetto_Relazione() = False Then Return False
                    End If
                End If


            End If


            ' Called before anything in FolderTemp is rewritten, so the writes below start only
            ' after Zippatore.WaitAll returns.
            Zippatore.WaitAll()

            '------------------------------------------------------------
            'salvataggio in mdb
            '------------------------------------------------------------
            ProgressBar.Value = 0
            ProgressBar.Visible = True
            lblStatus.Text = My.Resources.Salvataggio_dispersioni_1_20
            lblStatus.Visible = True
            StatusStrip1.Refresh()

            ' Only the tab held in TABAttuale has its pending edits pushed, and this happens
            ' before any file below is written.
            If TABAttuale Is newTabZone Then
                If Me.CtrHOME_Zone1.CtrLeZone1.CtrUI1.Modificato = True Then
                    Me.CtrHOME_Zone1.CtrLeZone1.CtrUI1.Registra()
                End If
            End If


            If TABAttuale Is newTabZone Then
                If Me.CtrHOME_Zone1.CtrLeZone1.CtrEdificio1 IsNot Nothing Then
                    If Me.CtrHOME_Zone1.CtrLeZone1.CtrEdificio1.Modificato = True Then
                        Me.CtrHOME_Zone1.CtrLeZone1.CtrEdificio1.Registra()
                    End If
                End If
            End If



            If Me.TABAttuale Is newTABConfronta Then
                ctrConfronta1.SalvaScenari(False, True)
            End If

            If TABAttuale Is newTabRelazione Then ctrHOME_datiGenerali1.Registra(False)
            ' The sort order of the zone or structure list goes to user settings, read from its
            ' combo only while that tab is current.
            If TABAttuale Is newTabZone Then My.Settings.CmbOrdinamentoZone = Me.CtrHOME_Zone1.CtrLeZone1.cmbOrdinamento.SelectedIndex
            If TABAttuale Is newTabStrutture Then My.Settings.CmbOrdinamentoStrutture = Me.CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.cmbOrdinamento.SelectedIndex

            AggiornaDispersioni(False)

            lblStatus.Text = My.Resources.Salvataggio_dispersioni_2_20
            StatusStrip1.Refresh()

            ' Ig1 is saved twice in this branch: here to ignew.xml via IO_SalvaFast, and near the
            ' end via IO_SalvaSuDisco with an empty path.
            CtrDispersioni1.Ig1.IO_SalvaFast(Path.Combine(FolderTemp, "ignew.xml"))

            Call IO_AggiornaThumb()

            ' The progress bar and label are hidden here, so the flag files, project, engine and
            ' database steps below run with no progress shown.
            ProgressBar.Visible = False
            lblStatus.Visible = False

            ' NON AGGIUNGERE ALTRI FILE FONDAMENTALI QUI
            '----------------------------------------------------------------------
            Dim fileLombardia As String = Path.Combine(FolderTemp, "lombardia.txt")
            ' lombardia.txt is rewritten on every save with 1 or 0. apesmart.txt is written with 1
            ' only when ApeSmart is set; otherwise any existing file is left as it is.
            File.WriteAllText(fileLombardia, IIf(progettoCorrente.IsLombardia, "1", "0"))

            If ApeSmart = True Then
                Dim file2 As String = Path.Combine(FolderTemp, "apesmart.txt")
                File.WriteAllText(file2, "1")
            End If


            ' creaXMLAnagrafiche, the project save and the engine save follow the flag files.
            ' motoreh is saved only when it exists, to the path in File_MotoreH.
            Call creaXMLAnagrafiche()

            ' salvo il progetto così i dati generali sono aggiornati
            progettoCorrente.Salva(False)

            ' salvo il motore
            If TERMOLOG.Archivi.ClGlobal.motoreh IsNot Nothing Then TERMOLOG.Archivi.ClGlobal.motoreh.Salva(TERMOLOG.Archivi.ClGlobal.File_MotoreH)

            '-----------------------------------------------------------

            IO_CompattaMDB(False)


            If IsNothing(CtrDispersioni1) = False Then CtrDispersioni1.Ig1.IO_SalvaSuDisco("")

            RegistraStatTempo()
        Else
            ' When IO_PuòSalvare refuses, only the project object is saved: no tab flush, no
            ' derived files and no database compaction.
            progettoCorrente.Salva(False)

        End If

        LogWriter.Log.WriteMessage("I/O: salvataggio e compressione", TraceEventType.Information)

        ' Compression runs on both branches. Only on success is the general data reloaded, the
        ' project marked saved and the modified indicator refreshed.
        If IO_ComprimiProgettoCorrente() = True Then
            ctrHOME_datiGenerali1.New_Load()
            Archivi.ClGlobal.ProgettoSalvato()
            AggiornaStatusModificato()

            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' The image comes from the project image in FolderTemp when present, else from thumb3d.bmp,
    ''' which is deleted after use; with neither, no jpg is written. Outputs keep the full report
    ''' name plus a suffix, so casa.relx gives casa.relx.jpg and casa.relx.txt in Folder_Thumb.
    ''' </summary>
    Private Sub IO_AggiornaThumb()
        On Error Resume Next

        ' salvataggio Thumb
        Dim fileT As String = Path.Combine(Strumenti.Programma.Folder_Thumb, Path.GetFileName(Strumenti.Programma.PathRelXCorrente) & ".jpg")
        If Not File.Exists(Path.Combine(FolderTemp, progettoCorrente.Immagine)) Then
            If File.Exists(Path.Combine(FolderTemp, "thumb3d.bmp")) Then
                Strumenti.Immagini.CreaThumbNail(Path.Combine(FolderTemp, "thumb3d.bmp"), Programma.DimensioneThumb, fileT, 0)
                File.Delete(Path.Combine(FolderTemp, "thumb3d.bmp"))
            End If
        Else
            Strumenti.Immagini.CreaThumbNail(Path.Combine(FolderTemp, progettoCorrente.Immagine), Programma.DimensioneThumb, fileT, 0)
        End If
        Dim filetxt As String = Path.Combine(Programma.Folder_Thumb, Path.GetFileName(Strumenti.Programma.PathRelXCorrente) & ".txt")
        ' Three caption lines: document type inside <i> tags, then town - address number, then the
        ' decree text from DECRETO_Da_Enum_a_String.
        File.WriteAllText(filetxt, $"<i>{progettoCorrente.TipoDocumento}</i>" & vbCrLf & progettoCorrente.Comune & " - " & progettoCorrente.Indirizzo & " " & progettoCorrente.NCivico & vbCrLf & TERMOLOG.Archivi.clDati.DECRETO_Da_Enum_a_String(progettoCorrente.Decreto, True))


        ' The recent-files panes are refreshed last, filtered to .relx, .cerx and .bonx.
        Archivi.ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".relx;.cerx;.bonx")

    End Sub

    ''' <summary>
    ''' Saves Ig1 with an empty path when CtrDispersioni1 exists. If haEntità is False, the 3D/2D
    ''' button is checked and the envelope tab, the systems tab and TabG are activated first, so
    ''' their handlers run before the save. There is no error trap, so exceptions reach the caller.
    ''' </summary>
    Public Sub istanziaIGeSalvaBIN()


        If Not CtrDispersioni1 Is Nothing Then
            If Not CtrDispersioni1.Ig1.haEntità Then
                btnInvolucro_3D2D.Checked = True
                newTabInvolucro.RaiseClick()
                NewTABImpianti.RaiseClick()
                TabControlImpianti.SelectedTab = TabG
            End If
            CtrDispersioni1.Ig1.IO_SalvaSuDisco("")
        End If


    End Sub

    ''' <summary>
    ''' Same tab flush and sort-order storing as the full save. Select Case True runs only the first
    ''' case whose test holds; the empty Case Else leaves other tabs alone.
    ''' </summary>
    Private Sub IO_SalvaFileFondamentali1()
        On Error Resume Next

        Select Case True
            Case TABAttuale Is newTabRelazione
                ctrHOME_datiGenerali1.Registra(False)
            Case TABAttuale Is newTabZone
                If Me.CtrHOME_Zone1.CtrLeZone1.CtrUI1.Modificato = True Then
                    Me.CtrHOME_Zone1.CtrLeZone1.CtrUI1.Registra()
                End If
                If Me.CtrHOME_Zone1.CtrLeZone1.CtrEdificio1 IsNot Nothing Then
                    If Me.CtrHOME_Zone1.CtrLeZone1.CtrEdificio1.Modificato = True Then
                        Me.CtrHOME_Zone1.CtrLeZone1.CtrEdificio1.Registra()
                    End If
                End If
            Case TABAttuale Is newTABConfronta
                ctrConfronta1.SalvaScenari(False, True)
            Case Else

        End Select

        If TABAttuale Is newTabZone Then My.Settings.CmbOrdinamentoZone = Me.CtrHOME_Zone1.CtrLeZone1.cmbOrdinamento.SelectedIndex
        If TABAttuale Is newTabStrutture Then My.Settings.CmbOrdinamentoStrutture = Me.CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.cmbOrdinamento.SelectedIndex

    End Sub


    ''' <summary>
    ''' Writes the same thumbnail as IO_AggiornaThumb, but the caption has no document-type line and
    ''' puts town and address on separate lines, and the recent-files list is not refreshed.
    ''' </summary>
    Private Sub IO_SalvaFileFondamentali2()
        On Error Resume Next


        ' salvaltaggio thumbail
        Dim fileT As String = Path.Combine(Programma.Folder_Thumb, Path.GetFileName(Programma.PathRelXCorrente) & ".jpg")
        If Not File.Exists(Path.Combine(FolderTemp, progettoCorrente.Immagine)) Then
            If File.Exists(Path.Combine(FolderTemp, "thumb3d.bmp")) Then
                Strumenti.Immagini.CreaThumbNail(Path.Combine(FolderTemp, "thumb3d.bmp"), Programma.DimensioneThumb, fileT, 0)
                File.Delete(Path.Combine(FolderTemp, "thumb3d.bmp"))
            End If
        Else
            Strumenti.Immagini.CreaThumbNail(Path.Combine(FolderTemp, progettoCorrente.Immagine), Programma.DimensioneThumb, fileT, 0)
        End If
        fileT = Path.Combine(Programma.Folder_Thumb, Path.GetFileName(Programma.PathRelXCorrente) & ".txt")
        File.WriteAllText(fileT, progettoCorrente.Comune & vbCrLf & progettoCorrente.Indirizzo & " " & progettoCorrente.NCivico & vbCrLf & TERMOLOG.Archivi.clDati.DECRETO_Da_Enum_a_String(progettoCorrente.Decreto, True))

    End Sub

    ''' <summary>
    ''' Writes ignew.xml, the flag files, creaXMLAnagrafiche's output, the project and the engine in
    ''' the full save's order, without compacting or compressing.
    ''' </summary>
    Private Sub IO_SalvaFileFondamentali3()
        On Error Resume Next

        ' salvo il GE binario
        CtrDispersioni1.Ig1.IO_SalvaFast(Path.Combine(FolderTemp, "ignew.xml"))


        ' NON AGGIUNGERE ALTRI FILE FONDAMENTALI QUI
        '----------------------------------------------------------------------
        Dim fileLombardia As String = Path.Combine(FolderTemp, "lombardia.txt")
        File.WriteAllText(fileLombardia, IIf(progettoCorrente.IsLombardia, "1", "0"))

        If ApeSmart = True Then
            Dim fileAPESMART As String = Path.Combine(FolderTemp, "apesmart.txt")
            File.WriteAllText(fileAPESMART, "1")
        End If

        Call creaXMLAnagrafiche()


        ' salvo il progetto così i dati generali sono aggiornati
        progettoCorrente.Salva(False)

        ' salvo il motore
        If TERMOLOG.Archivi.ClGlobal.motoreh IsNot Nothing Then TERMOLOG.Archivi.ClGlobal.motoreh.Salva(TERMOLOG.Archivi.ClGlobal.File_MotoreH)

    End Sub
#End Region


    ''' <summary>
    ''' Writes a PDC-only copy of the report to nomeProgettoDaSalvare, then restores the original
    ''' settings and saves the original to its own path. Each pass recalculates B_picco for the
    ''' adjacent-building zones and sets the project, engine and apesmart flag before IO_Salva, so
    ''' each file carries its own values. The new file may then be opened in another module.
    ''' </summary>
    Private Sub IO_Trasforma_Rel_Cer_PDC(ByVal nomeProgettoDaSalvare As String, ByVal forzaApriFile As Boolean, Optional ByVal avviaModulo As Boolean = True)
        On Error Resume Next
        Dim PathDestinazioneTransform As String = TERMOLOG.Strumenti.Programma.PathRelXCorrente

        ' sorgenteCer stays False here: the first B_picco pass gets False and the second True, the
        ' restore takes the SoloCERTIFICAZIONE branch, and the Pdc module is launched.
        Dim sorgenteCer As Boolean = False

        ' CONVERSIONE PER LE ZONE CONFINANTI ----------------------------------------------
        Dim cfM As New TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti(progettoCorrente, FolderTemp)
        ' Each zone is read from the report database and its new B_picco written back to it before
        ' the project is saved.
        cfM.RetrieveFromDB_SoloEdificiConfinanti(Nothing, False)
        For Each zc As TERMOLOG.Archivi.Edificio.clZonaConfinante In cfM

            ' calcolo il b picco (usa all'interno anche progettoCorrente.Strutture che è già convertita )
            Dim Bp As Double = Archivi.Edificio.clZonaConfinante.Aggiorna_B_Picco_EdificioConfinante(sorgenteCer, progettoCorrente, zc.bool_OccupazioneContinua, zc.bool_StessoFabbricato, zc.Uim, zc.Uem, zc.Pindex)
            zc.B_picco = Bp

            zc.WriteOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(FolderTemp))

        Next
        cfM = Nothing
        ' ------------------------------------------------------------------------------------------------

        Dim sPregresso As Boolean = progettoCorrente.SuperBonus

        ' SuperBonus, the winter and summer calculation flags and the four analytic flags are
        ' snapshotted here, to be put back for the original.
        Dim Cal_Inv As Boolean = progettoCorrente.EseguiCalcoloProgetto_Invernale
        Dim Cal_Est As Boolean = progettoCorrente.EseguiCalcoloProgetto_Estivo

        Dim pEnableCapTerm As Boolean = progettoCorrente.boolAnalitico_CapacitaTermica
        Dim pEnablePontiTermici As Boolean = progettoCorrente.boolAnalitico_PontiTermici
        Dim pEnableVerso_Terreno As Boolean = progettoCorrente.boolAnalitico_StruttureVersoTerreno
        Dim pEnableZoneConf As Boolean = progettoCorrente.boolAnalitico_ZoneConfinanti

        ' SALVATAGGIO IN PDC ------------------------------------------------------------------------------------

        progettoCorrente.SoloProgettoPDC = False 'sposto tutto in CERT e salvo
        ' Both mode flags are cleared, then SoloProgettoPDC alone is set. The calculation flags
        ' take whatever the project permits.
        progettoCorrente.SoloCERTIFICAZIONE = False 'sposto tutto in CERT e salvo
        progettoCorrente.SuperBonus = False
        progettoCorrente.EseguiCalcoloProgetto_Invernale = progettoCorrente.Permetto_CalcoloProgetto_Invernale
        progettoCorrente.EseguiCalcoloProgetto_Estivo = progettoCorrente.Permetto_CalcoloProgetto_Estivo


        progettoCorrente.SoloProgettoPDC = True
        ' Paletti_MetodoTabellareAnalitico is applied in PDC mode before the copy is saved.
        Me.ctrHOME_datiGenerali1.Paletti_MetodoTabellareAnalitico()

        progettoCorrente.Salva(False)
        Relazione_aggiornaTuttoCon_ProgettoCorrente(True)
        ' SuperBonus is set False again after the refresh, so it is False when the engine is saved
        ' whatever the refresh did.
        progettoCorrente.SuperBonus = False
        If TERMOLOG.Archivi.ClGlobal.motoreh IsNot Nothing Then TERMOLOG.Archivi.ClGlobal.motoreh.Salva(TERMOLOG.Archivi.ClGlobal.File_MotoreH)

        ' // aggiorno il file apesmart

        If ApeSmart Then
            Dim fileAPESMART As String = Path.Combine(FolderTemp, "apesmart.txt")
            ' With ApeSmart, the PDC copy gets apesmart.txt = 0; it is set back to 1 before the
            ' original is saved.
            File.WriteAllText(fileAPESMART, "0")
        End If

        ' salvo in PDC --------------------------------------------------------------------------

        PathRelXCorrente = nomeProgettoDaSalvare
        ' IO_Salva writes to the path just assigned, so the copy lands at nomeProgettoDaSalvare.
        IO_Salva()

        ' CONVERSIONE PER LE ZONE CONFINANTI ----------------------------------------------

        cfM = New TERMOLOG.Archivi.Edificio.clCollezione_ZoneConfinanti(progettoCorrente, FolderTemp)
        cfM.RetrieveFromDB_SoloEdificiConfinanti(Nothing, False)
        For Each zc As TERMOLOG.Archivi.Edificio.clZonaConfinante In cfM

            ' calcolo il b picco (usa all'interno anche progettoCorrente.Strutture che è già convertita )
            Dim Bp As Double = Archivi.Edificio.clZonaConfinante.Aggiorna_B_Picco_EdificioConfinante(Not sorgenteCer, progettoCorrente, zc.bool_OccupazioneContinua, zc.bool_StessoFabbricato, zc.Uim, zc.Uem, zc.Pindex)
            zc.B_picco = Bp

            zc.WriteOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(FolderTemp))

        Next
        cfM = Nothing
        ' ------------------------------------------------------------------------------------------------


        If sorgenteCer = False Then
            progettoCorrente.SoloProgettoPDC = False
            progettoCorrente.SoloCERTIFICAZIONE = True
        Else
            progettoCorrente.SoloCERTIFICAZIONE = False
        End If

        progettoCorrente.SuperBonus = sPregresso

        progettoCorrente.EseguiCalcoloProgetto_Invernale = Cal_Inv
        progettoCorrente.EseguiCalcoloProgetto_Estivo = Cal_Est

        ' StoCaricandoIDati is held True only around this call. The analytic flags are restored
        ' afterwards, so the saved values are the snapshot whatever Paletti set.
        Me.ctrHOME_datiGenerali1.StoCaricandoIDati = True
        Me.ctrHOME_datiGenerali1.Paletti_MetodoTabellareAnalitico()
        Me.ctrHOME_datiGenerali1.StoCaricandoIDati = False

        progettoCorrente.boolAnalitico_CapacitaTermica = pEnableCapTerm
        progettoCorrente.boolAnalitico_PontiTermici = pEnablePontiTermici
        progettoCorrente.boolAnalitico_StruttureVersoTerreno = pEnableVerso_Terreno
        progettoCorrente.boolAnalitico_ZoneConfinanti = pEnableZoneConf

        progettoCorrente.Salva(False)
        Relazione_aggiornaTuttoCon_ProgettoCorrente(True)
        progettoCorrente.SuperBonus = sPregresso
        If TERMOLOG.Archivi.ClGlobal.motoreh IsNot Nothing Then TERMOLOG.Archivi.ClGlobal.motoreh.Salva(TERMOLOG.Archivi.ClGlobal.File_MotoreH)

        ' The original path is restored before the second IO_Salva, so the original file receives
        ' the restored settings.
        PathRelXCorrente = PathDestinazioneTransform

        ' // aggiorno il file apesmart

        If ApeSmart Then
            Dim fileAPESMART As String = Path.Combine(FolderTemp, "apesmart.txt")
            File.WriteAllText(fileAPESMART, "1")
        End If

        IO_Salva()

        ' With forzaApriFile False, a No answer ends here without opening anything; True skips the
        ' question.
        If forzaApriFile = False Then
            If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_cre, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        End If

        ' With avviaModulo False nothing is launched; otherwise the copy opens in Progettista if
        ' sorgenteCer is True, else in Pdc.
        If avviaModulo Then
            If sorgenteCer Then
                ' apri relazione
                Strumenti.Moduli.ModuloAvvia(Strumenti.Moduli.Modulo.Progettista, nomeProgettoDaSalvare, False)
            Else
                ' apri pdc normale
                Strumenti.Moduli.ModuloAvvia(Strumenti.Moduli.Modulo.Pdc, nomeProgettoDaSalvare, False)
            End If
        End If

    End Sub

End Class
