' These routines open the editing form for one building structure, make a duplicate of one, or
' bring the structures of a project package into the current project. They work on the general
' archive or on the current project. Modifica_Struttura and DuplicaStruttura pick the database
' file from the Archivio flag and refresh structure data through clDati.AggiornaStrutture. They
' then branch on the structure kind to a dedicated form, and for project structures they check
' whether the structure is in use and start a ClCENED_Plus_2_0 recalculation. Thermal bridges
' built from an FEM model skip the forms: editing runs PONTITERMICI.exe, while duplicating copies
' the bridge package and rewrites its XML. Importa unpacks a package, reads its version to choose
' the database format, and passes both folders to dbaccess.exe. Every routine runs under On Error
' Resume Next, so a failing statement is skipped and the next one runs.
Imports TERMOLOG.Strumenti
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports DevComponents.DotNetBar
Imports System.Collections.Generic
Imports Termolog.CENED20

Partial Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl



#Region "modifica/duplica struttura"

    ''' <summary>
    ''' Archivio True edits the record in the archive database and False edits the project copy.
    ''' Cosa picks the form, and Id is the record the form opens with.
    ''' </summary>
    Public Sub Modifica_Struttura(ByVal Archivio As Boolean, ByVal Cosa As frmTermolog.E_QUALE_STRUTTURA, ByVal Id As Long)

        ' Because errors only skip a statement, the closing IO_AutoSave_InibisciTemporaneo(False)
        ' is still reached when something inside a dialog branch fails.
        On Error Resume Next
        ' Autosave is held off while a modal form may write to the database, and the False call at
        ' the end releases it. Any new Exit Sub added to this method must release it too.
        CType(Me.pOwner, frmTermolog).IO_AutoSave_InibisciTemporaneo(True)

        ' IIf evaluates both branches and returns an Object, which is converted to String here. It
        ' gives the archive database for Archivio True and the project database otherwise.
        Dim pFileDB As String = IIf(Archivio, Programma.Nome_db, ClGlobal.File_DB)

        ' This holds what the form reports in HoRegistrato_Cancellato_Qualcosa. It decides both
        ' the per-kind recalculation and the tree refresh after the Select.
        Dim RicalcolaIsolamento As Boolean = False
        Dim pStrutturainUso As Boolean = False

        ' Structure data is reloaded from the temp folder before any usage check or form runs, so
        ' both work on current data.
        clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)


        Select Case Cosa

            Case frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA
                ' Usage is checked only for project structures, so archive structures always open
                ' with pStrutturainUso False. The flag becomes True when the dispersion table or
                ' the building model reference this id.
                If Archivio = False Then
                    pStrutturainUso = CType(Me.pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(CType(Me.pOwner, frmTermolog).CtrDispersioni1, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, Id, True)
                    pStrutturainUso = pStrutturainUso Or ClGlobal.edificio.StruturaFinestraUsata(Id)
                End If
                ' Both branches of this test build and show the same form with the same arguments.
                If Programma.isLogical Then
                    Using win As New frm_FinestraNew(Archivio, Id, ClGlobal.edificio, ClGlobal.prog, Me.pOwner, pStrutturainUso, ClGlobal.folderTemp, Me.pOggettoDispersioni)
                        win.ShowDialog()
                        RicalcolaIsolamento = win.HoRegistrato_Cancellato_Qualcosa
                        If Archivio = False And RicalcolaIsolamento = True Then
                            ' The recalculation uses win.IDStruttura, the id the form ended on,
                            ' rather than the Id that was passed in.
                            ClCENED_Plus_2_0.CalcolaFinestra_Thread(win.IDStruttura)
                        End If
                    End Using
                Else
                    Using win As New frm_FinestraNew(Archivio, Id, ClGlobal.edificio, ClGlobal.prog, Me.pOwner, pStrutturainUso, ClGlobal.folderTemp, Me.pOggettoDispersioni)
                        win.ShowDialog()
                        RicalcolaIsolamento = win.HoRegistrato_Cancellato_Qualcosa
                        If Archivio = False And RicalcolaIsolamento = True Then
                            ClCENED_Plus_2_0.CalcolaFinestra_Thread(win.IDStruttura)
                        End If
                    End Using
                End If

            Case frmTermolog.E_QUALE_STRUTTURA.E_PARETE,
                frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO,
                frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA,
                frmTermolog.E_QUALE_STRUTTURA.E_PORTA,
                frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO,
                frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                If Archivio = False Then
                    Dim pTipoStruttura As clProprietaProgetto.E_TIPO_STRUTTURA = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    ' Doors are looked up in the dispersion table as STRUTTURA_OPACA_APERTURA and
                    ' the other five opaque kinds as STRUTTURA_OPACA. The building check uses
                    ' StrutturaOpacaUsata for all of them.
                    If Cosa = frmTermolog.E_QUALE_STRUTTURA.E_PORTA Then
                        pTipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    End If
                    pStrutturainUso = CType(Me.pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(CType(Me.pOwner, frmTermolog).CtrDispersioni1, pTipoStruttura, Id, True)
                    pStrutturainUso = pStrutturainUso Or ClGlobal.edificio.StrutturaOpacaUsata(Id)
                End If

                ' All six opaque kinds open frm_Progetta in "Parete" mode, and the kind itself is
                ' not passed. Tag "A" is set before the dialog is shown.
                Using win As New frm_Progetta(ClGlobal.folderTemp, Id, "Parete", pFileDB, ClGlobal.prog, Me.pOwner, pStrutturainUso, Me.pOggettoDispersioni, False, Nothing, "", "")
                    win.Tag = "A"
                    win.ShowDialog()
                    RicalcolaIsolamento = win.HoRegistrato_Cancellato_Qualcosa
                    If Archivio = False And RicalcolaIsolamento = True Then
                        ClCENED_Plus_2_0.CalcolaOpaca_Thread(win.IDStruttura)
                    End If
                End Using


                'Modifica vetro ovvero "prospetto opaco di finestre"
            Case frmTermolog.E_QUALE_STRUTTURA.E_ELEMENTO_TRASPARENTE

                ' Transparent elements are checked for use as opaque structures and open
                ' frm_Progetta in "Vetro" mode. No recalculation thread is started for them; only
                ' the common refresh at the end runs.
                If Archivio = False Then
                    pStrutturainUso = CType(Me.pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(CType(Me.pOwner, frmTermolog).CtrDispersioni1, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Id, True)
                    pStrutturainUso = pStrutturainUso Or ClGlobal.edificio.StrutturaOpacaUsata(Id)
                End If
                Using win As New frm_Progetta(ClGlobal.folderTemp, Id, "Vetro", pFileDB, ClGlobal.prog, Me.pOwner, pStrutturainUso, Me.pOggettoDispersioni, True, Nothing, "", "")
                    win.Tag = "A"
                    win.ShowDialog()
                    RicalcolaIsolamento = win.HoRegistrato_Cancellato_Qualcosa
                End Using

            Case frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
                If Archivio = False Then
                    pStrutturainUso = CType(Me.pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(CType(Me.pOwner, frmTermolog).CtrDispersioni1, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, Id, True)
                    pStrutturainUso = pStrutturainUso Or ClGlobal.edificio.StruturaTerrenoUsata(Id)
                End If
                ' The ground structure form receives neither the database path nor the Archivio
                ' flag, and no recalculation thread follows it.
                Using win As New frm_Pavimento(ClGlobal.prog, Id, Me.pOwner, pStrutturainUso, ClGlobal.folderTemp, Me.pOggettoDispersioni)
                    win.ShowDialog()
                    RicalcolaIsolamento = win.HoRegistrato_Cancellato_Qualcosa
                End Using

            Case frmTermolog.E_QUALE_STRUTTURA.E_PONTE
                If Archivio = False Then
                    pStrutturainUso = CType(Me.pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(CType(Me.pOwner, frmTermolog).CtrDispersioni1, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, Id, True)
                    pStrutturainUso = pStrutturainUso Or ClGlobal.edificio.StruturaPonteUsata(Id)
                End If
                Dim lNomefilePonteCompleto As String = String.Empty
                Dim lGUIDponte As String = String.Empty
                ' isFromFEM fills lNomefilePonteCompleto and lGUIDponte through its arguments;
                ' both values are then used to build the command line.
                If PonteTermico.isFromFEM(Id, pFileDB, lNomefilePonteCompleto, lGUIDponte, Nothing) = True Then
                    Dim lStartInfo As New ProcessStartInfo

                    lStartInfo.FileName = Path.Combine(My.Application.Info.DirectoryPath, "PONTITERMICI.exe")

                    ' For the archive only the file name of the stored path is kept and placed
                    ' under the projects folder, so "old\Muro.PntX" becomes
                    ' "<Folder_Progetti>\Muro.PntX". For a project the stored path is used as it
                    ' is.
                    If Archivio = True Then
                        lNomefilePonteCompleto = IO.Path.GetFileName(lNomefilePonteCompleto)
                        lNomefilePonteCompleto = IO.Path.Combine(Strumenti.Programma.Folder_Progetti, lNomefilePonteCompleto)

                        lStartInfo.Arguments = Chr(34) & lNomefilePonteCompleto & Chr(34)
                    Else
                        lStartInfo.Arguments = Chr(34) & lNomefilePonteCompleto & Chr(34)
                    End If

                    ' The full argument string reads: quoted package path, space, quoted temp
                    ' folder, space, nomedb="<database>", the word esterno, and guid=<GUID>
                    ' without quotes.
                    lStartInfo.Arguments = lStartInfo.Arguments & " "

                    lStartInfo.Arguments = lStartInfo.Arguments & Chr(34) & ClGlobal.folderTemp & Chr(34)
                    lStartInfo.Arguments = lStartInfo.Arguments & " "
                    lStartInfo.Arguments = lStartInfo.Arguments & "nomedb=" & Chr(34) & pFileDB & Chr(34)
                    lStartInfo.Arguments = lStartInfo.Arguments & " esterno"

                    lStartInfo.Arguments = lStartInfo.Arguments & " guid=" & lGUIDponte


                    Dim pMyprocess As New Process
                    ' Process.Start returns a new Process that replaces the one created on the
                    ' line above. WaitForExit blocks this thread until the external program
                    ' closes.
                    pMyprocess = Process.Start(lStartInfo)
                    pMyprocess.WaitForExit()
                    pMyprocess.Dispose()
                    pMyprocess = Nothing
                    lStartInfo = Nothing
                    ' The external program reports nothing back, so after it closes the bridge is
                    ' always treated as changed. The dispersion table is then refreshed for this
                    ' id.
                    RicalcolaIsolamento = True
                    frmTermolog.DISPERSIONI_AggiornaTabellaConStrutturaModificata(Me.pOggettoDispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, Id, False)

                    Dim pFileSorgenteImmaginePonte As String = Path.Combine(Programma.Folder_Immagini, String.Format("ponte-{0}.png", Id.ToString))
                    Dim pFileDestinazioneImmaginePonte As String = Path.Combine(ClGlobal.folderTemp, String.Format("ponte-{0}.png", Id.ToString))
                    ' The bridge image is copied from the images folder into the project temp
                    ' folder and replaces any older copy. When no source image exists the step is
                    ' skipped.
                    If File.Exists(pFileSorgenteImmaginePonte) Then
                        File.Copy(pFileSorgenteImmaginePonte, pFileDestinazioneImmaginePonte, True)
                    End If


                Else
                    ' Abaco and non-abaco bridges open frm_Ponte2 with identical arguments.
                    If PonteTermico.isFromAbaco(Id, pFileDB) Then
                        Using win As New frm_Ponte2(ClGlobal.prog, Id, Archivio, pStrutturainUso, ClGlobal.folderTemp, False)
                            win.ShowDialog()
                            RicalcolaIsolamento = win.HoRegistrato_Cancellato_Qualcosa
                        End Using
                    Else
                        Using win As New frm_Ponte2(ClGlobal.prog, Id, Archivio, pStrutturainUso, ClGlobal.folderTemp, False)
                            win.ShowDialog()
                            RicalcolaIsolamento = win.HoRegistrato_Cancellato_Qualcosa
                        End Using
                    End If
                End If

            Case frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA
                If Archivio = False Then
                    pStrutturainUso = CType(Me.pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(CType(Me.pOwner, frmTermolog).CtrDispersioni1, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Id, True)
                    pStrutturainUso = pStrutturainUso Or ClGlobal.edificio.StruturaPrecalcolataUsata(Id)
                End If
                ' The form always receives E_PARETE, -1 and an empty string here, whatever the
                ' kind of the precalculated structure.
                Using win As New frm_Precalcolate(Id, Archivio, Me.pOwner, pStrutturainUso, Me.pOggettoDispersioni, frmTermolog.E_QUALE_STRUTTURA.E_PARETE, -1, "")
                    win.ShowDialog()
                    RicalcolaIsolamento = win.HoRegistrato_Cancellato_Qualcosa
                    If Archivio = False And RicalcolaIsolamento = True Then
                        ClCENED_Plus_2_0.CalcolaPrecalcolata_Thread(win.IDStruttura)
                    End If
                End Using

        End Select

        ' The structure data refresh, the scroll to the selected node and the modificataStruttura
        ' flag all happen only after a project edit that changed something. An archive edit never
        ' reaches them.
        If Archivio = False And RicalcolaIsolamento = True Then
            clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)
            AdvTree1.SelectedNode.EnsureVisible()
            Me.modificataStruttura = True
        End If
        CType(Me.pOwner, frmTermolog).IO_AutoSave_InibisciTemporaneo(False)
    End Sub


    ''' <summary>
    ''' The duplicate is made through each kind's form, mostly without showing it. Id is then
    ''' replaced by the new record's id. The matching tree is rebuilt and searched for the node
    ''' named prefix, id and "A" for the archive or "R" for the project.
    ''' </summary>
    Public Sub DuplicaStruttura(ByVal Archivio As Boolean, ByVal Cosa As frmTermolog.E_QUALE_STRUTTURA, ByVal Id As Long)

        On Error Resume Next

        Dim pFileDB As String = IIf(Archivio, Programma.Nome_db, ClGlobal.File_DB)

        Dim pPrefisso As String = ""
        Dim pStrutturainUso As Boolean = False
        Dim pNuovoNome As String = ""
        Dim pNodo As DevComponents.AdvTree.Node
        If Archivio Then
            pNodo = trvStruA.SelectedNode.Parent
        Else
            pNodo = AdvTree1.SelectedNode.Parent
        End If

        clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)

        Select Case Cosa
            Case frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA
                ' Unlike Modifica_Struttura, the usage check here passes False as its last
                ' argument and does not consult the building model.
                If Archivio = False Then pStrutturainUso = CType(Me.pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(CType(Me.pOwner, frmTermolog).CtrDispersioni1, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, Id, False)
                Using win As New frm_FinestraNew(Archivio, Id, ClGlobal.edificio, ClGlobal.prog, Me.pOwner, pStrutturainUso, ClGlobal.folderTemp, Me.pOggettoDispersioni)
                    ' The form is only initialised, not shown. Duplica makes the copy and returns
                    ' its name, and IDStruttura then holds the copy's id.
                    win.InitForm()
                    pNuovoNome = win.Duplica("", "")
                    Id = win.IDStruttura
                    If Archivio = False Then
                        ClCENED_Plus_2_0.CalcolaFinestra_Thread(win.IDStruttura)
                    End If
                End Using
                ' pPrefisso is the node-name prefix for this kind. It is joined with the new Id to
                ' find the copy in the tree.
                pPrefisso = Me.tbFINESTRA

            Case frmTermolog.E_QUALE_STRUTTURA.E_PARETE,
                frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO,
                frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA,
                frmTermolog.E_QUALE_STRUTTURA.E_PORTA,
                frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO,
                frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                ' All six opaque kinds, doors included, are checked here as STRUTTURA_OPACA.
                If Archivio = False Then pStrutturainUso = CType(Me.pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(CType(Me.pOwner, frmTermolog).CtrDispersioni1, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Id, False)
                Using win As New frm_Progetta(ClGlobal.folderTemp, Id, "Parete", pFileDB, ClGlobal.prog, Me.pOwner, pStrutturainUso, Me.pOggettoDispersioni, False, Nothing, "", "")
                    win.Tag = "A"
                    pNuovoNome = win.Duplica(True)
                    Id = win.IDStruttura
                    If Archivio = False Then
                        ClCENED_Plus_2_0.CalcolaOpaca_Thread(win.IDStruttura)
                    End If
                End Using
                pPrefisso = Me.tbOPACA

                'Modifica vetro ovvero "prospetto opaco di finestre"
            Case frmTermolog.E_QUALE_STRUTTURA.E_ELEMENTO_TRASPARENTE
                ' The transparent element form gets False as its in-use flag, with no usage check.
                Using win As New frm_Progetta(ClGlobal.folderTemp, Id, "Vetro", pFileDB, ClGlobal.prog, Me.pOwner, False, Me.pOggettoDispersioni, True, Nothing, "", "")
                    win.Tag = "A"
                    pNuovoNome = win.Duplica(True)
                    Id = win.IDStruttura
                End Using
                pPrefisso = Me.tbOPACA

            Case frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
                If Archivio = False Then pStrutturainUso = CType(Me.pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(CType(Me.pOwner, frmTermolog).CtrDispersioni1, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, Id, False)
                Using win As New frm_Pavimento(ClGlobal.prog, Id, Me.pOwner, pStrutturainUso, ClGlobal.folderTemp, Me.pOggettoDispersioni)
                    pNuovoNome = win.Duplica
                    ' frm_Pavimento reports the copy's id through IDPavimento.
                    Id = win.IDPavimento
                End Using
                pPrefisso = Me.tbSTRUVSTERRENO

            Case frmTermolog.E_QUALE_STRUTTURA.E_PONTE
                If Archivio = False Then pStrutturainUso = CType(Me.pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(CType(Me.pOwner, frmTermolog).CtrDispersioni1, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, Id, False)

                Dim pTemp As New PonteTermico
                Dim pFileDB2 As String = IIf(Archivio, Programma.Nome_db, ClGlobal.File_DB)
                ' The bridge record is read straight from the database. If it came from an FEM
                ' model it is copied here without frm_Ponte2.
                pTemp.RetrieveFromId(pFileDB2, Id, False, Nothing)

                If pTemp.FEM = True Then
                    ' Id is set to 0 before writeOnDB, and pTemp.Id is read back afterwards as the
                    ' copy's id. The new GUID is also written into the copied package's XML
                    ' further down.
                    pTemp.Id = 0
                    pTemp.GUID = Guid.NewGuid.ToString
                    Dim lNuovoNome As String = pTemp.Nome
                    Dim lModifica As Boolean


                    Dim listaCodici As List(Of String) = Nothing
                    ' GetListaNomi returns the names and fills listaCodici through its last
                    ' argument.
                    Dim listaNomi As List(Of String) = clCollezionePontiTermici.GetListaNomi(pFileDB2, False, Nothing, listaCodici)
                    Using lDlgDuplica As New frmArchiviDuplica()
                    With lDlgDuplica
                        Call ClGlobal.RiempiComboConVerso(.cmbVerso, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, , , False, False)
                        .txtCodice.AutoCompleteCustomSource = New AutoCompleteStringCollection
                        .txtCodice.AutoCompleteCustomSource.AddRange(listaCodici.ToArray)

                        .txtNome.AutoCompleteCustomSource = New AutoCompleteStringCollection
                        .txtNome.AutoCompleteCustomSource.AddRange(listaNomi.ToArray)


                        ' The autocomplete lists keep their original case. The dialog's check
                        ' lists get lowercase copies, so "Muro A" becomes "muro a".
                        listaCodici = listaCodici.ConvertAll(Function(p) p.ToLower)
                        listaNomi = listaNomi.ConvertAll(Function(p) p.ToLower)

                        .listaControlloCodici = listaCodici
                        .listaControlloNomi = listaNomi

                        ' The suggested name is the source name plus " [Copia]", so "Muro" becomes
                        ' "Muro [Copia]". A new code is generated from the source code.
                        .Nome = String.Concat(pTemp.Nome, " [Copia]")
                        .chkModifica.Visible = False
                        .GeneraNuovoCodice(pTemp.Codice)

                        .Verso = pTemp.DisperdeVerso

                        ' Cancelling leaves the method before any file is copied or any record is
                        ' written.
                        If .ShowDialog = DialogResult.OK Then
                            lNuovoNome = .Nome
                            pTemp.Codice = .Codice
                            pTemp.DisperdeVerso = .Verso
                            lModifica = .Modifica
                        Else
                            Exit Sub
                        End If
                    End With
                    End Using
                    pTemp.Nome = lNuovoNome


                    ' The source package is looked up by file name only, in the projects folder
                    ' for the archive and in the temp folder for a project, whatever folder
                    ' FEM_nomeFile held, and the copy goes beside it as "<new
                    ' name>.PntX", for example "Muro [Copia].PntX".
                    Dim lNomeFilePonteOriginale As String = Path.Combine(If(Archivio, Strumenti.Programma.Folder_Progetti, ClGlobal.folderTemp), Path.GetFileName(pTemp.FEM_nomeFile))
                    Dim lNomefilePonteCopia As String = Path.GetDirectoryName(lNomeFilePonteOriginale)
                    lNomefilePonteCopia = Path.Combine(lNomefilePonteCopia, String.Concat(pTemp.Nome, ".PntX"))

                    ' Err is cleared first so that, under On Error Resume Next, Err.Number
                    ' reflects only this copy. On failure the message is shown and the method
                    ' leaves before the database write.
                    Err.Clear()
                    FileCopy(lNomeFilePonteOriginale, lNomefilePonteCopia)
                    If Err.Number <> 0 Then
                        MessageBox.Show(Err.Description)
                        Exit Sub
                    End If
                    ' The new record stores the full path of the copied package.
                    pTemp.FEM_nomeFile = lNomefilePonteCopia
                    pTemp.writeOnDB(pFileDB2, False, 0, False, Nothing)
                    Id = pTemp.Id

                    ' The copy is unpacked into tempPonteFEM under the project temp folder and its
                    ' pontefem.xml is rewritten. The copy is then packed again and the folder
                    ' deleted.
                    Dim lFolderPonteDecompresso As String = Path.Combine(ClGlobal.folderTemp, "tempPonteFEM")
                    If Directory.Exists(lFolderPonteDecompresso) = False Then
                        Directory.CreateDirectory(lFolderPonteDecompresso)
                    End If

                    Zip.Decomprimi(lFolderPonteDecompresso, ".zip", lNomefilePonteCopia, False, False, Nothing)

                    Dim lFilePonteXML As String = Path.Combine(lFolderPonteDecompresso, "pontefem.xml")

                    Dim lPonteXML As New Archivi.PontiTermici.PonteTermicoFEM

                    'carica il file nella variabile con il nuovo nome
                    Dim pFileReaderP As New IO.StreamReader(lFilePonteXML)
                    Dim pXMLReaderP As New Xml.XmlTextReader(pFileReaderP)
                    ' With no resolver, external resources referenced by the XML are not fetched
                    ' while reading.
                    pXMLReaderP.XmlResolver = Nothing
                    ' ReadStartElement consumes the PONTEFEM start tag, so ReadXml begins at the
                    ' element's content.
                    pXMLReaderP.ReadStartElement("PONTEFEM")
                    lPonteXML.ReadXml(pXMLReaderP)
                    pXMLReaderP.Close()
                    pFileReaderP.Close()
                    ' The name and GUID inside the package are replaced so that they match the new
                    ' database record.
                    lPonteXML.Nome = lNuovoNome
                    lPonteXML.GUID = pTemp.GUID

                    ' Opening a StreamWriter on the same path overwrites pontefem.xml with the
                    ' updated content.
                    Dim pFileWriterP As New IO.StreamWriter(lFilePonteXML)
                    Dim pXMLWriterP As New Xml.XmlTextWriter(pFileWriterP)
                    lPonteXML.WriteXml(pXMLWriterP)
                    pXMLWriterP.Close()
                    pFileWriterP.Close()

                    ' Every file in the working folder is packed back under the copy's path.
                    Zip.Comprimi(lFolderPonteDecompresso, "*.*", lNomefilePonteCopia, True, "", Nothing, False)

                    Directory.Delete(lFolderPonteDecompresso, True)

                Else
                    Using win As New frm_Ponte2(ClGlobal.prog, Id, Archivio, pStrutturainUso, ClGlobal.folderTemp, False)
                        ' When frm_Ponte2.Duplica returns True, the form is shown modally with
                        ' this control as owner. NomePonte and IDPonte are read in either case.
                        If win.Duplica = True Then
                            win.ShowDialog(Me)
                        End If
                        pNuovoNome = win.NomePonte
                        Id = win.IDPonte
                    End Using
                End If

                pPrefisso = Me.tbPONTE

            Case frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA
                If Archivio = False Then pStrutturainUso = CType(Me.pOwner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(CType(Me.pOwner, frmTermolog).CtrDispersioni1, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, Id, False)
                Using win As New frm_Precalcolate(Id, Archivio, Me.pOwner, pStrutturainUso, Me.pOggettoDispersioni, frmTermolog.E_QUALE_STRUTTURA.E_PARETE, -1, "")
                    ' Mostra runs before Duplica, which makes the copy and returns its name.
                    win.Mostra()
                    pNuovoNome = win.Duplica("", "")
                    Id = win.IDStruttura
                    If Archivio = False Then
                        ClCENED_Plus_2_0.CalcolaPrecalcolata_Thread(win.IDStruttura)
                    End If
                End Using
                pPrefisso = Me.tbPRECALCOLATA

        End Select

        ' After duplication only project structure data is reloaded; archive data is not refreshed
        ' here.
        If Archivio = False Then
            clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)

        End If

        If Archivio Then
            ' For the archive, the new node key is stored with mostraCreazione before the tree is
            ' rebuilt, so for id 57 the key is prefix plus "57A". For a project, the node with
            ' prefix plus "57R" is selected after the rebuild and scrolled to if it exists.
            Me.chiaveCreazione = pPrefisso & Id.ToString & "A"
            Me.mostraCreazione = True
            Me.MostraStrutture_ArchivioGenerale(Me.trvStruA, True, True)
        Else
            Me.MostraStrutture_Relazione(Me.AdvTree1, False)

            Me.AdvTree1.SelectedNode = Me.AdvTree1.FindNodeByName(pPrefisso & Id.ToString & "R")
            If Me.AdvTree1.SelectedNode IsNot Nothing Then
                Me.AdvTree1.SelectedNode.EnsureVisible()
            End If
        End If

    End Sub

    ''' <summary>
    ''' With nomeFile given, the file dialog is skipped and that path is used. Otherwise the user
    ''' picks a package.
    ''' </summary>
    Public Sub Importa(Optional ByVal nomeFile As String = "")


        On Error Resume Next
        ' The fixed working folder under the system temp path is deleted and recreated on each
        ' import, so no files from an earlier package remain.
        Dim lFolderAppoggio As String = Path.Combine(System.IO.Path.GetTempPath, "tempRelazione")

        Dim dlg As New System.Windows.Forms.OpenFileDialog
        dlg.FileName = nomeFile
        If nomeFile <> "" OrElse dlg.ShowDialog = DialogResult.OK Then
            If System.IO.Directory.Exists(lFolderAppoggio) Then
                Directory.Delete(lFolderAppoggio, True)
            End If
            Directory.CreateDirectory(lFolderAppoggio)

            Me.Cursor = Cursors.WaitCursor
            ' A False result from Decomprimi means the file did not unpack. The cursor is
            ' restored, a warning is shown and the method ends.
            If Not Zip.Decomprimi(lFolderAppoggio, ".zip", dlg.FileName, False, False, Nothing) Then
                Me.Cursor = Cursors.Arrow
                MsgBox("Il file scelto non è un pacchetto di progetto valido.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Sub
            End If

            ' The package is loaded from the unpacked folder to read its version number. A
            ' progressive of 13 or more selects "sdf" and lower values select "mdb", so 12 gives
            ' "mdb".
            Dim pProg As New clProgetto(lFolderAppoggio, False)
            pProg.Carica()

            Dim pTipoDB As String
            If pProg.VersioneTermologProgressivo >= 13 Then
                pTipoDB = "sdf"
            Else
                pTipoDB = "mdb"
            End If

            Me.Cursor = Cursors.Arrow


            Dim pProcess As New Process
            pProcess.StartInfo.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "traduci\dbaccess.exe")

            ' dbaccess.exe receives the letter R, the quoted unpacked folder, the quoted project
            ' temp folder and the quoted database type.
            pProcess.StartInfo.Arguments = "R " & Chr(34) & lFolderAppoggio & Chr(34) & " " & Chr(34) & ClGlobal.folderTemp & Chr(34) & " " & Chr(34) & pTipoDB & Chr(34)


            pProcess.Start()
            ' The method waits for dbaccess.exe to exit and does not read its result. The project
            ' tree is then redrawn.
            pProcess.WaitForExit()
            pProcess.Dispose()

            Me.MostraStrutture_Relazione(Me.AdvTree1, False)

        End If

    End Sub
#End Region


End Class
