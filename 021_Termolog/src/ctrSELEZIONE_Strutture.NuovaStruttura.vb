' Creates a new building structure of the requested kind, either in the general archive database
' or in the project's local working database. For most kinds it first asks FarePrecalcolata
' whether to pick a precalculated structure or to import one. An import picks a PDF, picks an
' image or checks the clipboard, runs the frmWizard_Tabula and frmWizard_OCR wizards, refreshes
' the project tree and stops there. Otherwise it logs a usage statistic and opens the editor
' dialog that matches the kind. When a save in the local database succeeds, it starts a background
' recalculation, then refreshes the matching tree and brings the new node forward. Autosave is
' held off around the dialogs and released on the normal exit and in the error handler.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports Termolog.Archivi
Imports Termolog.Archivi.Elementi
Imports Termolog.Strumenti
Imports Termolog.Strumenti.Funzioni

Partial Friend Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

#Region "variabili float"


#End Region

#Region "const"

#End Region

#Region "Richieste di creazione nuova struttura"

    ''' <summary>
    ''' Crea una nuova struttura determinandone il tipo delle opportunità a disposizione
    ''' </summary>
    ''' <param name="Archivio">determina se l'operazione richiesta deve essere effettuata sul db generale o sul db di lavoro locale del progetto</param>
    ''' <param name="Cosa">determina la tipologia di struttura che si vuole creare</param>
    ''' <param name="NuovoDaAbaco"></param>
    ''' <param name="AbacoSuisse">parametro che permette se richiesto (esclusivamente in caso di tipo ponte) di poter richiamare gli abaci svizzeri in luogo di quelli italiani</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub NuovaStruttura(ByVal Archivio As Boolean, ByVal Cosa As frmTermolog.E_QUALE_STRUTTURA, _
                            Optional ByVal NuovoDaAbaco As Boolean = False, _
                            Optional ByVal AbacoSuisse As Boolean = False, _
                            Optional ByVal FEM As Boolean = False, _
                            Optional ByVal tramezzo As Boolean = False, _
                            Optional ByVal InputGrafico As Boolean = False)
        Dim idNuova As Integer
        Dim gestito As Boolean
        Dim bTrovato As Boolean
        Dim daOCR As Boolean
        Dim tipoOCR As frmWizard_OCR.OCR_TIPO_IMPORT
        ' A failing statement jumps to the handler at the end of the method, which reports the
        ' error and keeps the autosave release reachable after an error in a dialog.
        On Error GoTo Errore
        ' Archivio True selects the program's archive database name, False the project's working
        ' file. IIf returns Object, which is converted to String here. The result feeds the window
        ' dialogs and every frm_Progetta editor.
        Dim sNome_db As String = IIf(Archivio, Strumenti.Programma.Nome_db, ClGlobal.File_DB)
        Dim modificato As Boolean = False
        ' Qui keeps the kind that was first asked for, because Cosa is overwritten with
        ' E_PRECALCOLATA further down. frm_Precalcolate still needs the original kind.
        Dim Qui As frmTermolog.E_QUALE_STRUTTURA
        Qui = Cosa
        Dim item As String = ""
        Dim nome As String = String.Empty
        Dim codice As String = String.Empty
        ' nome, codice and oggettoOpaca are handed first to FarePrecalcolata and then to the
        ' editor dialogs. If nothing sets them, the dialogs receive empty strings and Nothing.
        Dim oggettoOpaca As Opaca = Nothing

        '20240510 intercetto la richiesta di registrazione da PDF o IMMAGINE (tabula o mini OCR)
        If Not (Cosa = frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA Or
                Cosa = frmTermolog.E_QUALE_STRUTTURA.E_ELEMENTO_TRASPARENTE Or
                Cosa = frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO Or
                    Cosa = frmTermolog.E_QUALE_STRUTTURA.E_PONTE Or
                    Cosa = frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA) Then
            ' The five excluded kinds never reach FarePrecalcolata. For them gestito, bTrovato and
            ' daOCR stay False, and control goes straight to the dialog switch below.
            bTrovato = FarePrecalcolata(gestito, nome, Cosa, oggettoOpaca, codice, daOCR, tipoOCR)
        End If

        ' The import branch runs only when FarePrecalcolata has flagged an OCR request. It always
        ' finishes by setting gestito, so the structure editors are never opened for it.
        If daOCR Then

            ' Holds the chosen PDF or image path. It stays empty for the clipboard source, where
            ' the OCR wizard works from the clipboard image instead.
            Dim pathPdf As String = String.Empty

            Select Case tipoOCR
                Case frmWizard_OCR.OCR_TIPO_IMPORT.PDF
                    Dim sel As New OpenFileDialog
                    sel.Title = "Seleziona un file pdf"
                    sel.Filter = "PDF (*.pdf)|*.pdf"
                    If sel.ShowDialog = DialogResult.OK Then
                        pathPdf = sel.FileName
                    Else
                        ' Cancelling returns before autosave is inhibited, so nothing has to be
                        ' released on this path.
                        Return
                    End If
                Case frmWizard_OCR.OCR_TIPO_IMPORT.IMMAGINE
                    'in questo caso devo richiedere la locazione della immagine
                    Dim selImage As New OpenFileDialog
                    selImage.Title = "Seleziona una immagine"
                    selImage.Filter = "Immagine (*.png;*.jpg;*.jpeg;*.bmp;*.gif)|*.png;*.jpg;*.jpeg;*.bmp;*.gif"
                    If selImage.ShowDialog = DialogResult.OK Then
                        pathPdf = selImage.FileName
                    Else
                        Return
                    End If
                Case frmWizard_OCR.OCR_TIPO_IMPORT.CLIPBOARD
                    If Not My.Computer.Clipboard.ContainsImage Then
                        MsgBox("Negli appunti di Windows non c'è nessuna immagine", MsgBoxStyle.Information, My.Resources.Attenzione)
                        ' The clipboard is checked before any wizard opens. An empty clipboard
                        ' ends the request with a message and leaves autosave untouched.
                        Exit Sub
                    End If
            End Select

            ' Autosave stays inhibited while the wizards may write structures into the project. It
            ' is released again after the tree refresh.
            CType(pOwner, frmTermolog).IO_AutoSave_InibisciTemporaneo(True)

            'ipotizzo che tabula prenda il pdf in ingresso
            If tipoOCR = frmWizard_OCR.OCR_TIPO_IMPORT.PDF Then

                Statistica.Stat_HelpSelfService(ClGlobal.prog.moduloStat, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString, "Tabula_Avvio")

                Using f2 As New frmWizard_Tabula(Cosa, False, pathPdf, Nothing)
                ' The OCR wizard runs only when the frmWizard_Tabula form closes with Retry. Any
                ' other result ends the PDF import without OCR.
                If f2.ShowDialog(pOwner) = DialogResult.Retry Then

                    Strumenti.Statistica.Stat_HelpSelfService(ClGlobal.prog.moduloStat, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString, "OCR_Avvio")

                    'mi lancia il ocr (PATH DEL PDF E TIPO DI STRUTTURA)
                    Using ff As New frmWizard_OCR(Cosa, False, tipoOCR, pathPdf)
                        ff.ShowDialog(pOwner)
                    End Using
                End If
                End Using

            Else
                Statistica.Stat_HelpSelfService(ClGlobal.prog.moduloStat, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString, "OCR_Avvio")

                ' Images and the clipboard go straight to the OCR wizard. tipoOCR tells it which
                ' source to read, and pathPdf is empty for the clipboard.
                Using ff As New frmWizard_OCR(Cosa, False, tipoOCR, pathPdf)
                    ff.ShowDialog(pOwner)
                End Using

            End If

            ' Only the project tree is refreshed here, whatever Archivio says, so structures
            ' imported by the wizards appear at once.
            MostraStrutture_Relazione(AdvTree1, True)

            CType(pOwner, frmTermolog).IO_AutoSave_InibisciTemporaneo(False)

            gestito = True

        End If
        ' Also exits when FarePrecalcolata set gestito on its own, without an import.
        If gestito Then Exit Sub


        ' Once a precalculated structure has been chosen, the request is handled as E_PRECALCOLATA
        ' whatever kind was asked for.
        If bTrovato Then Cosa = frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA

        ' The statistic tag records graphic input (IGR) or normal input (TRM) together with the
        ' possibly overridden kind. For example, a precalculated wall gives "STRU-NEW TRM
        ' E_PRECALCOLATA".
        If InputGrafico Then
            Strumenti.Statistica.Stat_Funzione(ClGlobal.prog.moduloStat, Strumenti.Abilitazione.EmailCliente, Strumenti.Abilitazione.CodiceClienteStrong, "STRU-NEW IGR " & Cosa.ToString)
        Else
            Strumenti.Statistica.Stat_Funzione(ClGlobal.prog.moduloStat, Strumenti.Abilitazione.EmailCliente, Strumenti.Abilitazione.CodiceClienteStrong, "STRU-NEW TRM " & Cosa.ToString)
        End If

        ' Inhibited from here to the release on the normal exit, or in the handler if a dialog
        ' raises an error.
        CType(pOwner, frmTermolog).IO_AutoSave_InibisciTemporaneo(True)

        Select Case Cosa
            Case frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA
                Using f As New frm_Finestra_PrecalcolataONuovavb(sNome_db)
                ' In the archive the chooser is always shown. In the project it is shown only when
                ' windows already exist. With zero windows it is skipped, and the next condition
                ' lets creation go ahead anyway.
                If Archivio OrElse (Not Archivio AndAlso ClGlobal.prog.IstanzaProprieta.ContaFinestre > 0) Then
                    f.ShowDialog()
                End If
                If f.DialogResult = System.Windows.Forms.DialogResult.OK OrElse (Not Archivio AndAlso ClGlobal.prog.IstanzaProprieta.ContaFinestre = 0) Then
                    ' Wizard selects the guided window builder. Otherwise the plain editor opens,
                    ' seeded from the template picked in the chooser when there is one.
                    If f.Wizard Then
                        Using fW As New frm_Finestra_Wizard(sNome_db, f.NomeFinestraTemplate)
                            If fW.ShowDialog = DialogResult.OK Then modificato = True
                            If Not Archivio And modificato Then CENED20.ClCENED_Plus_2_0.CalcolaFinestra_Thread(fW.Ids)
                        End Using
                    Else
                        Using f1F As New frm_FinestraNew(Archivio, 0, ClGlobal.edificio, ClGlobal.prog, pOwner, False, ClGlobal.folderTemp, pOggettoDispersioni)
                            If f.finestraTemplate IsNot Nothing Then f1F.NuovaDaTemplate(f.finestraTemplate, sNome_db)
                            f1F.ShowDialog()
                            modificato = f1F.HoRegistrato_Cancellato_Qualcosa
                            If modificato Then idNuova = f1F.IDStruttura
                            If Not Archivio And modificato Then CENED20.ClCENED_Plus_2_0.CalcolaFinestra_Thread(f1F.IDStruttura)
                        End Using
                    End If
                End If
                End Using
                ' item is the table prefix that, joined with the new id, forms the tree node name
                ' looked up at the end.
                item = tbFINESTRA
            Case frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                '20220523 protezione contro il bug di stranissima natura che impedisce l'apertura della parete
                Using f1P As New frm_Progetta(ClGlobal.folderTemp, 0, "Parete", sNome_db, ClGlobal.prog,
                                                 pOwner, False, pOggettoDispersioni, False, oggettoOpaca, nome, codice)
                    ' A partition (tramezzo) presets the dispersion direction to 5; otherwise it
                    ' is -1. frm_Precalcolate receives the same pair of values below.
                    If tramezzo Then
                        f1P.versoDispDefault = 5
                    Else
                        f1P.versoDispDefault = -1
                    End If
                    f1P.ShowDialog()
                    modificato = f1P.HoRegistrato_Cancellato_Qualcosa
                    If modificato Then idNuova = f1P.IDStruttura
                    ' The background recalculation runs only for the project database. Archive
                    ' structures are saved without it.
                    If Not Archivio And modificato Then CENED20.ClCENED_Plus_2_0.CalcolaOpaca_Thread(f1P.IDStruttura)
                End Using
                item = tbOPACA

            Case frmTermolog.E_QUALE_STRUTTURA.E_ELEMENTO_TRASPARENTE
                ' Transparent elements pass True and no prefill from FarePrecalcolata. This kind
                ' never reaches that call, and no background recalculation follows the save.
                Using f1P As New frm_Progetta(ClGlobal.folderTemp, 0, "Vetro", sNome_db, ClGlobal.prog,
                                                    pOwner, False, pOggettoDispersioni, True, Nothing, "", "")
                    f1P.ShowDialog()
                    modificato = f1P.HoRegistrato_Cancellato_Qualcosa
                    If modificato Then idNuova = f1P.IDStruttura
                End Using
                item = tbOPACA
            ' Roof, floor, ceiling, door and box cases repeat the wall pattern with only the label
            ' changed, and without the partition default.
            Case frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                Using f1CO As New frm_Progetta(ClGlobal.folderTemp, 0, "Copertura", sNome_db, ClGlobal.prog,
                                             pOwner, False, pOggettoDispersioni, False, oggettoOpaca, nome, codice)
                    f1CO.ShowDialog()
                    modificato = f1CO.HoRegistrato_Cancellato_Qualcosa
                    If modificato Then idNuova = f1CO.IDStruttura
                    If Not Archivio And modificato Then CENED20.ClCENED_Plus_2_0.CalcolaOpaca_Thread(f1CO.IDStruttura)
                End Using
                item = tbOPACA

            Case frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
                Using f1PA As New frm_Progetta(ClGlobal.folderTemp, 0, "Pavimento", sNome_db, ClGlobal.prog,
                                             pOwner, False, pOggettoDispersioni, False, oggettoOpaca, nome, codice)
                    f1PA.ShowDialog()
                    modificato = f1PA.HoRegistrato_Cancellato_Qualcosa
                    If modificato Then idNuova = f1PA.IDStruttura
                    If Not Archivio And modificato Then CENED20.ClCENED_Plus_2_0.CalcolaOpaca_Thread(f1PA.IDStruttura)
                End Using
                item = tbOPACA

            Case frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                Using f1SO As New frm_Progetta(ClGlobal.folderTemp, 0, "Soffitto", sNome_db, ClGlobal.prog,
                                             pOwner, False, pOggettoDispersioni, False, oggettoOpaca, nome, codice)
                    f1SO.ShowDialog()
                    modificato = f1SO.HoRegistrato_Cancellato_Qualcosa
                    If modificato Then idNuova = f1SO.IDStruttura
                    If Not Archivio And modificato Then CENED20.ClCENED_Plus_2_0.CalcolaOpaca_Thread(f1SO.IDStruttura)
                End Using
                item = tbOPACA
            Case frmTermolog.E_QUALE_STRUTTURA.E_PORTA

                Using f1po As New frm_Progetta(ClGlobal.folderTemp, 0, "Porta", sNome_db, ClGlobal.prog,
                                             pOwner, False, pOggettoDispersioni, False, oggettoOpaca, nome, codice)
                    f1po.ShowDialog()
                    modificato = f1po.HoRegistrato_Cancellato_Qualcosa
                    If modificato Then idNuova = f1po.IDStruttura
                    If Not Archivio And modificato Then CENED20.ClCENED_Plus_2_0.CalcolaOpaca_Thread(f1po.IDStruttura)
                End Using
                item = tbOPACA

            Case frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO
                Using f1cs As New frm_Progetta(ClGlobal.folderTemp, 0, "Cassonetto", sNome_db, ClGlobal.prog,
                                             pOwner, False, pOggettoDispersioni, False, oggettoOpaca, nome, codice)
                    f1cs.ShowDialog()
                    modificato = f1cs.HoRegistrato_Cancellato_Qualcosa
                    If modificato Then idNuova = f1cs.IDStruttura
                    If Not Archivio And modificato Then CENED20.ClCENED_Plus_2_0.CalcolaOpaca_Thread(f1cs.IDStruttura)
                End Using
                item = tbOPACA

            Case frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
                ' Ground-contact structures use their own dialog, which takes no database name.
                ' Its id comes from IDPavimento, and no recalculation is started.
                Using f1Pav As New frm_Pavimento(ClGlobal.prog, 0, pOwner, False, ClGlobal.folderTemp, pOggettoDispersioni)
                    f1Pav.ShowDialog()
                    modificato = f1Pav.HoRegistrato_Cancellato_Qualcosa
                    If modificato Then idNuova = f1Pav.IDPavimento
                End Using
                item = tbSTRUVSTERRENO
            Case frmTermolog.E_QUALE_STRUTTURA.E_PONTE
                ' In FEM mode the external PONTITERMICI.exe next to the application is launched
                ' instead of an in-process dialog. modificato is then set True regardless of what
                ' the program did, and idNuova stays 0.
                If FEM Then
                    Dim info As New ProcessStartInfo
                    info.FileName = IO.Path.Combine(My.Application.Info.DirectoryPath, "PONTITERMICI.exe")
                    If Archivio Then
                        ' For the archive only a file pattern is passed.
                        info.Arguments = "*.pntx"
                    Else
                        ' The project call builds four arguments: the quoted path of "nuovo
                        ' ponte.pntx" in the temp folder, the quoted temp folder, nomedb= with the
                        ' quoted path of relazione.rel, and the word esterno.
                        info.Arguments = """" & IO.Path.Combine(ClGlobal.folderTemp, "nuovo ponte.pntx") & """"
                        info.Arguments &= " "
                        info.Arguments &= """" & ClGlobal.folderTemp & """"
                        info.Arguments &= " "
                        info.Arguments &= "nomedb=""" & IO.Path.Combine(ClGlobal.folderTemp, "relazione.rel") & """"
                        info.Arguments &= " esterno"
                    End If
                    Dim oApp As Process = Process.Start(info)
                    ' Blocks the UI thread until the external program closes, so the tree refresh
                    ' that follows sees what it saved.
                    oApp.WaitForExit()
                    oApp.Dispose()
                    oApp = Nothing
                    info = Nothing
                    modificato = True
                Else
                    If NuovoDaAbaco Then
                        Using f1pt As New frm_Ponte2(ClGlobal.prog, 0, Archivio, False, ClGlobal.folderTemp, False)
                            ' Modulo selects the abacus. NuovoDaAbaco forces 1. Otherwise
                            ' AbacoSuisse chooses 2 and its absence 0, so NuovoDaAbaco=False with
                            ' AbacoSuisse=True gives 2.
                            f1pt.Modulo = 1
                            f1pt.ShowDialog()
                            modificato = f1pt.HoRegistrato_Cancellato_Qualcosa
                            If modificato Then idNuova = f1pt.IDPonte
                        End Using
                    Else
                        Using f1pt As New frm_Ponte2(ClGlobal.prog, 0, Archivio, False, ClGlobal.folderTemp, False)
                            f1pt.Modulo = IIf(AbacoSuisse, 2, 0)
                            f1pt.ShowDialog()
                            modificato = f1pt.HoRegistrato_Cancellato_Qualcosa
                            If modificato Then idNuova = f1pt.IDPonte
                        End Using
                    End If
                End If
                item = tbPONTE
            Case frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA
                ' Receives the originally requested kind in Qui and the partition direction, 5 or
                ' -1. It also gets the name that FarePrecalcolata passed in nome.
                Using f1PR As New frm_Precalcolate(0, Archivio, pOwner, False, pOggettoDispersioni, Qui, IIf(tramezzo, 5, -1), nome)
                    f1PR.ShowDialog()
                    modificato = f1PR.HoRegistrato_Cancellato_Qualcosa
                    If modificato Then idNuova = f1PR.IDStruttura
                    If Not Archivio And modificato Then CENED20.ClCENED_Plus_2_0.CalcolaPrecalcolata_Thread(f1PR.IDStruttura)
                End Using
                item = tbPRECALCOLATA

        End Select
        ' The project's structure data is reloaded after every local request, including one that
        ' was cancelled without saving.
        If Not Archivio Then clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)
        If modificato Then
            If Archivio Then
                ' Archive nodes are keyed as prefix, id and "A"; for example, id 42 gives item &
                ' "42A". mostraCreazione is set so the archive refresh can show the new entry.
                chiaveCreazione = item & idNuova.ToString & "A"
                mostraCreazione = True
                MostraStrutture_ArchivioGenerale(trvStruA, True, True)
            Else
                MostraStrutture_Relazione(AdvTree1, True)
                ' Project nodes use the "R" suffix. If no node has that name, SelectedNode is
                ' Nothing and the EnsureVisible call is skipped.
                AdvTree1.SelectedNode = AdvTree1.FindNodeByName(item & idNuova.ToString & "R")
                If AdvTree1.SelectedNode IsNot Nothing Then AdvTree1.SelectedNode.EnsureVisible()
            End If
        End If

        CType(pOwner, frmTermolog).IO_AutoSave_InibisciTemporaneo(False)
        ' Leaving here keeps the normal path out of the handler, which would otherwise show an
        ' empty message box.
        Exit Sub
Errore:
        ' Reached from any failing statement, including inside the import branch. Autosave is
        ' released here too, so it is not left inhibited after an error.
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        CType(pOwner, frmTermolog).IO_AutoSave_InibisciTemporaneo(False)
    End Sub

#End Region


End Class
