' Copies structures, windows, precalculated elements and thermal bridges from a dragged archive
' tree node into the relation database, then refreshes the relation tree and selects the new node.
' gestiscoDragDropDaArchivioARelNew reads the source database and the record Id from the node's
' Name and picks a path by the node's Tag. The per-kind helpers skip any element whose name
' already exists in the target and return the new Id. Thermal bridges may also bring a
' finite-element .PntX file into folderTemp through CopiaPntX_FEM, and opaque structures may carry
' their boundary conditions through the shared pCondizioniContornoPerGlaser. The remaining members
' fill the sort combo, toggle display options and open the dialogs for naming and creating
' structures.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports System.Data.SqlServerCe
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.ArchiviUI


Partial Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' The node name holds two prefix characters, the Id digits and one trailing character,
    ''' optionally followed by "|" and a source database path. For example, "ST12A" gives Id "12"
    ''' from Programma.Nome_db, and "ST12A|C:\a.sdf" gives Id "12" from C:\a.sdf with dbArchivio
    ''' True. Without "|" the table is copied through CopiaDaArchivioARelazione_Tabella_STRUTTURE;
    ''' with "|" the Tag selects a helper. Because of On Error Resume Next, any failing statement is
    ''' skipped and execution continues with partial values.
    ''' </summary>
    Private Sub gestiscoDragDropDaArchivioARelNew(ByRef dropNode As Node, ByVal aggiornaSubito As Boolean)
        On Error Resume Next
        'dropNode.Tag è il nome della tabella da usare
        Dim nomeNodoDaAggiornare As String

        If Not ElementoSelezionatoIsStruttura(dropNode) Then Exit Sub

        ' Only plain structure drops ("Struttura") carry boundary conditions into the relation.
        Dim nochecksCC As Boolean = False
        If dropNode.Tag = "Struttura" Then nochecksCC = True

        'prendo il nome del database da copiare
        Dim nomedbSorgente As String
        Dim Id As String
        Dim messaggioDuplicato As Boolean = True

        nomedbSorgente = Programma.Nome_db
        Id = Mid(dropNode.Name, 3)
        Dim dbArchivio As Boolean = False
        If dropNode.Name.Contains("|") Then
            nomedbSorgente = dropNode.Name.Split("|")(1)
            Id = Mid(dropNode.Name.Split("|")(0), 3)
            dbArchivio = True
        End If
        Dim nomedbRel As String
        nomedbRel = clGlobal.File_DB

        nomeNodoDaAggiornare = ""
        ' Drops the trailing marker character so that Id holds only the digits, e.g. "12A" becomes
        ' "12".
        Id = Id.Substring(0, Id.Length - 1)
        Dim NuovoId As Integer
        ' Id is a string here, and VB converts it for the numeric comparison, so only a positive
        ' id is imported; otherwise only the filter and refresh steps below run.
        If Id > 0 Then
            If Not dbArchivio Then
                nomeNodoDaAggiornare = dropNode.Name
                'lo devo copiare, prima di tutto:
                CopiaDaArchivioARelazione_Tabella_STRUTTURE(folderTemp, dropNode.Tag.ToString, Id, nomedbSorgente, False, NuovoId, pPercorsoDrop)


                ' The id is replaced by the one found in the relation database under the node's
                ' text, because the FEM check and the node name below need the bridge as stored
                ' there.
                If dropNode.Tag.ToString.ToLower = "pontitermici" Then
                    Dim ponte As New Archivi.Elementi.PonteTermico
                    ponte.RetrieveFromName(nomedbRel, dropNode.Text)
                    NuovoId = ponte.Id

                    ' If the FEM file is not named or cannot be copied into folderTemp, the bridge
                    ' is rewritten without the FEM flag and file name, so it no longer points at a
                    ' file that is absent.
                    If ponte.FEM Then
                        If ponte.FEM_nomeFile = "" OrElse Not CopiaPntX_FEM(Path.GetFileNameWithoutExtension(ponte.FEM_nomeFile), Path.GetDirectoryName(ponte.FEM_nomeFile)) Then
                            'non ho trovato il file pntx nella cartella Struttura che ha usato FEM per calcolare. Allora tolgo il flag FEM
                            ponte.FEM = False
                            ponte.FEM_nomeFile = ""
                            ponte.writeOnDB(nomedbRel)
                        End If
                    End If
                End If

                ' Builds the node name used for the refresh: the same two-character prefix, the
                ' new id and "R", e.g. "PT" with 7 gives "PT7R".
                nomeNodoDaAggiornare = nomeNodoDaAggiornare.Substring(0, 2) + NuovoId.ToString + "R"


                ' Boundary conditions are read from the program database under the old Id and
                ' written to the relation database under NuovoId; CreaCCDiDefault first clears
                ' values left from any earlier use of the shared object.
                If nochecksCC Then
                    'ho appena spostato una struttura da pacchetto a relazione
                    'allora prendo le sue condizioni al contorno e me le porto dietro
                    pCondizioniContornoPerGlaser.CreaCCDiDefault()
                    pCondizioniContornoPerGlaser.RetrieveFromId(Programma.Nome_db, Id)

                    pCondizioniContornoPerGlaser.CaricaDatiComune(Programma.Nome_db, prog.istanzaComune.Nome)

                    'se è una struttura disperdente verso il terreno forzo CC da comune
                    Dim opz As New Opaca : opz.RetrieveFromId(nomedbSorgente, Id, False)
                    ' For a structure that disperses toward the ground, every verification month
                    ' gets the annual mean temperature as Te and Fie 100, overriding the monthly
                    ' comune data loaded just above.
                    If opz.DisperdeVerso.ToLower = "terreno" Then
                        '#6872 (26) - le Fie devono essere 100% e la T media annuale
                        Dim Tmedia = pCondizioniContornoPerGlaser.TmediaAnnuale
                        For i As Integer = 0 To pCondizioniContornoPerGlaser.DatiMesiVerifica.Count - 1
                            pCondizioniContornoPerGlaser.DatiMesiVerifica.Item(i).Te = Tmedia
                            pCondizioniContornoPerGlaser.DatiMesiVerifica.Item(i).Fie = 100
                        Next
                    End If

                    pCondizioniContornoPerGlaser.WriteOnDb(nomedbRel, NuovoId)
                End If

                Statistica.Stat_Funzione(prog.moduloStat(), Abilitazione.EmailCliente(), Abilitazione.CodiceClienteStrong(), "STRU-DD ARCGEN")
            Else

                ' The source file name only decides which statistics tag is sent; bVecchio is also
                ' passed on to the thermal bridge helper.
                Dim bVecchio As Boolean = nomedbSorgente.ToLower.EndsWith("archiviogenerale.sdf")
                If bVecchio Then
                    Statistica.Stat_Funzione(prog.moduloStat(), Abilitazione.EmailCliente(), Abilitazione.CodiceClienteStrong(), "STRU-DD OLDARCGEN")
                Else
                    Statistica.Stat_Funzione(prog.moduloStat(), Abilitazione.EmailCliente(), Abilitazione.CodiceClienteStrong(), "STRU-DD FILE")
                End If

                Select Case dropNode.Tag
                    Case "Precalcolate"
                        NuovoId = gestiscoDragDropDaArchivioARelNew_Precalcolate(nomedbSorgente, Id, nomedbRel, messaggioDuplicato)
                    Case "Finestre"
                        Dim finestra As New Archivi.Elementi.Finestra
                        finestra.RetrieveFromId(nomedbSorgente, Id)

                        Dim indiceFinestra As Integer = 0
                        ' A window whose name already exists in the relation is not imported and a
                        ' message is shown; NuovoId then stays 0 for the node name below.
                        If Not clCollezioneFinestre.EsisteElemento(nomedbRel, finestra.Nome, indiceFinestra) Then
                            ' When the source window has associated structures, it is reloaded
                            ' with the full constructor and its associations are emptied, so it is
                            ' injected without them.
                            If clCollezioneFinestre.haStruttureAssociate(nomedbSorgente, finestra.Nome) Then
                                'ci devo tirare dentro anche le strutture
                                finestra = New Archivi.Elementi.Finestra(nomedbSorgente, clGlobal.prog, clGlobal.folderTemp)
                                finestra.RetrieveFromId(nomedbSorgente, Id)
                                finestra.Finestre_Associazioni.Clear()
                            End If
                            ' A fresh GUID and the visible flag mark the copy as a new local
                            ' element; NuovoId receives the id that is used for the node name
                            ' below.
                            finestra.GUID = Guid.NewGuid.ToString
                            finestra.Visibile = True
                            Archivi.Elementi.clCollezioneFinestre.IniettaElementoLocale(finestra, nomedbRel, NuovoId)

                            'devo forzare la copia delle opache:
                            Dim opz As New Archivi.Elementi.Opaca(clGlobal.prog, clGlobal.folderTemp)
                            ' The glazing's opaque structure is looked up by description and is
                            ' copied from the source only when the relation lacks it (Id 0) and
                            ' the source has it.
                            opz.RetrieveFromDescrizione(nomedbRel, finestra.primoVetro.NomeOpaca_Vetro)
                            Dim opz2 As New Archivi.Elementi.Opaca(clGlobal.prog, clGlobal.folderTemp)
                            Dim nuovoIdOpaca As Integer
                            If opz.Id = 0 Then
                                opz2.RetrieveFromDescrizione(nomedbSorgente, finestra.primoVetro.NomeOpaca_Vetro)
                                If opz2.Id > 0 Then
                                    opz2.GUID = Guid.NewGuid.ToString
                                    opz2.Visibile = True
                                    clCollezioneOpache.IniettaElementoLocale(opz2, nomedbRel, nuovoIdOpaca)
                                End If
                            End If

                            'aggiungo eventualmente anche la seconda opaca
                            opz2 = New Opaca(clGlobal.prog, clGlobal.folderTemp)
                            ' Double windows repeat the same check for the opaque structure of the
                            ' second glass.
                            If finestra.Doppio Then
                                opz = New Archivi.Elementi.Opaca(clGlobal.prog, clGlobal.folderTemp)
                                opz.RetrieveFromDescrizione(nomedbRel, finestra.secondoVetro.NomeOpaca_Vetro)
                                If opz.Id = 0 Then
                                    opz2.RetrieveFromDescrizione(nomedbSorgente, finestra.secondoVetro.NomeOpaca_Vetro)
                                    If opz2.Id > 0 Then
                                        opz2.GUID = Guid.NewGuid.ToString
                                        opz2.Visibile = True
                                        clCollezioneOpache.IniettaElementoLocale(opz2, nomedbRel, nuovoIdOpaca)
                                    End If
                                End If
                            End If
                        Else
                            MsgBox(My.Resources.La_struttura_selezionata_è_già, MsgBoxStyle.Information, My.Resources.Attenzione)
                        End If
                    Case "PontiTermici"
                        NuovoId = gestiscoDragDropDaArchivioARelNew_PonteTermico(dropNode, nomedbSorgente, Id, nomedbRel, bVecchio, messaggioDuplicato)
                    Case "Struttura"
                        NuovoId = gestiscoDragDropDaArchivioARelNew_Opaca(nochecksCC, nomedbSorgente, Id, nomedbRel, messaggioDuplicato)
                    Case Else
                        'ERRORE !
                End Select
                nomeNodoDaAggiornare = dropNode.Name.Substring(0, 2) + NuovoId.ToString + "R"
            End If
        End If

        ' Runs the SymbolBox1 click handler whenever a filter other than TUTTO is active, before
        ' the optional refresh.
        If pFiltro <> E_SHOW.TUTTO Then
            SymbolBox1_Click(SymbolBox1, Nothing)
        End If

        ' When aggiornaSubito is False, the tree is not rebuilt here and the new node is not
        ' selected.
        If aggiornaSubito Then
            AggiornaVisual(nomeNodoDaAggiornare)
        End If
    End Sub


    ''' <summary>
    ''' The function's return variable is passed to IniettaElementoLocale, so it ends up holding the
    ''' new id; when the name already exists, nothing is written and the result stays 0. A non-empty
    ''' pPercorsoDrop overrides the stored path. With okCC, the boundary conditions stored under the
    ''' source Id in the program database are copied to the new id in the relation.
    ''' </summary>
    Private Function gestiscoDragDropDaArchivioARelNew_Opaca(ByVal okCC As Boolean, ByVal nomedbSorgente As String, ByVal Id As String, ByVal nomedbRel As String, ByVal messaggioDuplicato As Boolean) As Integer
        On Error Resume Next
        'OPACA è da importare
        Dim opz As New Opaca
        opz.RetrieveFromId(nomedbSorgente, Id, True)
        Dim indiceStruttura As Integer = 0
        If Not clCollezioneOpache.EsisteElemento(nomedbRel, opz.Nome, indiceStruttura) Then
            opz.GUID = Guid.NewGuid.ToString
            opz.Visibile = True
            If pPercorsoDrop <> "" Then
                opz.Percorso = pPercorsoDrop
            End If
            clCollezioneOpache.IniettaElementoLocale(opz, nomedbRel, gestiscoDragDropDaArchivioARelNew_Opaca)
            If okCC Then
                'ho appena spostato una struttura da pacchetto a relazione
                'allora prendo le sue condizioni al contorno e me le porto dietro
                pCondizioniContornoPerGlaser.CreaCCDiDefault()
                pCondizioniContornoPerGlaser.RetrieveFromId(Programma.Nome_db, CInt(Id))
                pCondizioniContornoPerGlaser.WriteOnDb(nomedbRel, gestiscoDragDropDaArchivioARelNew_Opaca)
            End If
        Else
            If messaggioDuplicato Then
                MsgBox(My.Resources.La_struttura_selezionata_è_già, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If
        End If
    End Function

    ''' <summary>
    ''' Performs the same import for a precalculated element. A duplicate name returns 0 and shows
    ''' the message only when messaggio is True.
    ''' </summary>
    Private Shared Function gestiscoDragDropDaArchivioARelNew_Precalcolate(ByVal nomedbSorgente As String, ByVal Id As String, ByVal nomedbRel As String, ByVal messaggio As Boolean) As Integer
        On Error Resume Next
        'PRECALCOLATA è da importare
        Dim opz As New Precalcolata(clGlobal.prog, clGlobal.folderTemp)
        opz.RetrieveFromId(nomedbSorgente, Id)
        Dim indiceStruttura As Integer = 0
        If Not clCollezionePrecalcolate.EsisteElemento(nomedbRel, opz.Nome, indiceStruttura) Then
            opz.GUID = Guid.NewGuid.ToString
            opz.Visibile = True
            clCollezionePrecalcolate.IniettaElementoLocale(opz, nomedbRel, gestiscoDragDropDaArchivioARelNew_Precalcolate, opz.Nome)
        Else
            If messaggio Then MsgBox(My.Resources.La_struttura_selezionata_è_già, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Function

    ''' <summary>
    ''' Imports a thermal bridge into the relation. When the dropped node sits under a compressed
    ''' package, the helper also extracts the bridge's .pntx file and copies it into folderTemp. A
    ''' duplicate name shows the message only when messaggioDuplicato is True.
    ''' </summary>
    Private Function gestiscoDragDropDaArchivioARelNew_PonteTermico(ByVal dropNode As Node, ByVal nomedbSorgente As String, ByVal Id As String, ByVal nomedbRel As String, ByVal dbArchivio As Boolean, ByVal messaggioDuplicato As Boolean) As Integer
        On Error Resume Next
        'PONTE TERMICO è da importare
        Dim pnt As New PonteTermico
        pnt.RetrieveFromId(nomedbSorgente, Id, dbArchivio)

        ' The function's return variable serves as the index argument of EsisteElemento and as the
        ' id argument of IniettaElementoLocale, which supplies the returned new id.
        If Not clCollezionePontiTermici.EsisteElemento(nomedbRel, pnt.Nome, gestiscoDragDropDaArchivioARelNew_PonteTermico) Then
            pnt.GUID = Guid.NewGuid.ToString
            pnt.Visibile = True

            ' Names the FEM file expected inside the package: the bridge name plus ".pntx".
            Dim nuovoFEMNomeFile As String = pnt.Nome & ".pntx"

            clCollezionePontiTermici.IniettaElementoLocale(pnt, nomedbRel, gestiscoDragDropDaArchivioARelNew_PonteTermico)
            'copio il file pntx se presente

            If dropNode.Tag.ToString.ToLower = "pontitermici" Then
                'non devo fare il giro indietro, perché non ho caricato la gerarchia completa, ma solo il sotto ramo che interessa.
                'preso from nome relazione e nome Dbsorgente la cartella e il nome del nodo parent lo estraggo

                Dim nomecompressione As String = String.Empty
                ' Reduces the source database path to its folder relative to
                ' Programma.Folder_Temp2, e.g. Folder_Temp2 & "\Pacco\relazione.rel" becomes
                ' "Pacco".
                Dim temp As String = nomedbSorgente.Replace(String.Concat(Programma.Folder_Temp2, "\"), "").Replace("\relazione.rel", "")

                ' Walks up to 100 ancestors looking for a node whose name starts with "&&&K"; the
                ' rest of that name is the package to extract from. If no such node is found, the
                ' FEM step is skipped.
                Dim toccato As Node = dropNode
                For i As Integer = 1 To 100
                    toccato = toccato.Parent
                    If toccato.Name.StartsWith("&&&K") Then
                        nomecompressione = toccato.Name.Replace("&&&K", "")
                        Exit For
                    End If
                Next

                If nomecompressione <> "" Then
                    temp = Path.Combine(Programma.Folder_Temp2, temp)
                    Zip.DecomprimiSingoloFile(temp, nomecompressione, nuovoFEMNomeFile)

                    ' If the copy fails, the bridge is already in the relation, so it is reloaded
                    ' by its new id and saved without the FEM flag and file name.
                    If Not CopiaPntX_FEM(pnt.Nome, temp) Then
                        pnt = New PonteTermico
                        'qui devo togliere il flag di importazione da file del fem
                        pnt.RetrieveFromId(nomedbRel, gestiscoDragDropDaArchivioARelNew_PonteTermico, True)
                        pnt.FEM = False
                        pnt.FEM_nomeFile = ""
                        pnt.writeOnDB(nomedbRel)

                        gestiscoDragDropDaArchivioARelNew_PonteTermico = pnt.Id
                    End If
                End If
            End If

            If gestiscoDragDropDaArchivioARelNew_PonteTermico <> pnt.Id Then
                pnt = New PonteTermico
                pnt.RetrieveFromId(nomedbRel, gestiscoDragDropDaArchivioARelNew_PonteTermico, True)
            End If
        Else
            If messaggioDuplicato Then
                MsgBox(My.Resources.La_struttura_selezionata_è_già, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the relation tree, then selects, scrolls to and highlights the node whose name
    ''' matches nome with its last character replaced by "R"; for example, "ST15A" selects "ST15R".
    ''' Finally, the structure data is reloaded from folderTemp.
    ''' </summary>
    Private Sub AggiornaVisual(ByVal nome As String)
        On Error Resume Next

        MostraStrutture_Relazione(AdvTree1, True)

        AdvTree1.SuspendLayout()
        If AdvTree1.Nodes.Find(nome.Substring(0, nome.Length - 1) + "R", True).Length > 0 Then
            AdvTree1.SelectedNode = AdvTree1.Nodes.Find(nome.Substring(0, nome.Length - 1) + "R", True)(0)
            AdvTree1.SelectedNode.EnsureVisible()
            AdvTree1.SelectedNode.FullRowBackground = True
        End If
        AdvTree1.ResumeLayout()

        'ricarico il database
        clDati.AggiornaStrutture(clGlobal.folderTemp, clGlobal.prog)
    End Sub

    ''' <summary>
    ''' Copies name.PntX from folder, or from Programma.Folder_Progetti when folder is empty, into
    ''' folderTemp, and returns True only when the source file exists. The destination is deleted
    ''' first, so the copy never meets an existing file. After a copy, when the warning option is
    ''' on, a notice is shown.
    ''' </summary>
    Private Function CopiaPntX_FEM(ByVal name As String, ByVal folder As String) As Boolean
        On Error Resume Next
        'Se sto importando un pnt dalla gerarchia rel vera e propria devo anche copiare e importare il file pntx del fem se esiste
        If folder = "" Then folder = Programma.Folder_Progetti

        Dim origine_PntX_FEM As String = Path.Combine(folder, String.Concat(name, ".PntX"))
        Dim destinazione_PntX_FEM As String = String.Concat(folderTemp, "\", name, ".PntX")

        If File.Exists(destinazione_PntX_FEM) Then File.Delete(destinazione_PntX_FEM)
        If File.Exists(origine_PntX_FEM) Then
            My.Computer.FileSystem.CopyFile(origine_PntX_FEM, destinazione_PntX_FEM)
            CopiaPntX_FEM = True
            If Programma.opzioniGenerali.legge10.WarningCopiaPntx Then
                Dim avviso As New frmAvviso("Ho importato il ponte agli elementi finiti.<br/> Ricordati di riaprirlo e ricalcolarlo per aggiornare le condizioni al contorno")
                If avviso.ShowDialog(Me.ParentForm) = Windows.Forms.DialogResult.OK Then
                    ' The warning stays enabled only if the user left NonMostrare unchecked;
                    ' OpzioniNew.Salva persists the choice.
                    Programma.opzioniGenerali.legge10.WarningCopiaPntx = Not avviso.NonMostrare
                    OpzioniNew.Salva()
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Replaces the shared boundary conditions with defaults, then fills the 12 months from the
    ''' comune: entries 0 to 11 of Fie_2013 and Temperatura_MediaMensile_2013 become Fie and Te of
    ''' the same month.
    ''' </summary>
    Private Sub CaricaCC_ComuneRelazione()
        On Error Resume Next

        pCondizioniContornoPerGlaser = New Glaser.CondizioniAlContorno
        pCondizioniContornoPerGlaser.CreaCCDiDefault()

        For indiceDatiDaCaricare As Integer = 1 To 12
            pCondizioniContornoPerGlaser.DatiMesiVerifica(indiceDatiDaCaricare - 1).Fie = prog.istanzaComune.Fie_2013(indiceDatiDaCaricare - 1)
            pCondizioniContornoPerGlaser.DatiMesiVerifica(indiceDatiDaCaricare - 1).Te = prog.istanzaComune.Temperatura_MediaMensile_2013(indiceDatiDaCaricare - 1)
        Next
    End Sub

    ''' <summary>
    ''' Fills the sort combo with twelve options in ascending/descending pairs and restores the
    ''' saved index, so the item order must stay aligned with the stored CmbOrdinamentoStrutture
    ''' values. The menu buttons reuse the same texts with " ASC"/" DESC" swapped for arrows, e.g.
    ''' "Nome ASC" becomes "Nome↑".
    ''' </summary>
    Private Sub Carica_Ordinamento()
        On Error Resume Next

        lblOrdinamento.Visible = True
        cmbOrdinamento.Visible = True

        cmbOrdinamento.BeginUpdate()
        cmbOrdinamento.Items.Clear()
        cmbOrdinamento.Items.Add(My.Resources.Nome_ASC)
        cmbOrdinamento.Items.Add(My.Resources.Nome_DESC)
        cmbOrdinamento.Items.Add(My.Resources.Spessore_ASC)
        cmbOrdinamento.Items.Add(My.Resources.Spessore_DESC)
        cmbOrdinamento.Items.Add(My.Resources.Area_ASC)
        cmbOrdinamento.Items.Add(My.Resources.Area_DESC)
        cmbOrdinamento.Items.Add(My.Resources.Trasmittanza_ASC)
        cmbOrdinamento.Items.Add(My.Resources.Trasmittanza_DESC)
        cmbOrdinamento.Items.Add(My.Resources.Capacità_termica_ASC)
        cmbOrdinamento.Items.Add(My.Resources.Capacità_termica_DESC)
        cmbOrdinamento.Items.Add(My.Resources.Uso_ASC)
        cmbOrdinamento.Items.Add(My.Resources.Uso_DESC)
        cmbOrdinamento.EndUpdate()
        cmbOrdinamento.SelectedIndex = My.Settings.CmbOrdinamentoStrutture

        ButtonItem4.Text = My.Resources.Nome_ASC.Replace(" ASC", "↑")
        ButtonItem5.Text = My.Resources.Nome_DESC.Replace(" DESC", "↓")
        ButtonItem6.Text = My.Resources.Spessore_ASC.Replace(" ASC", "↑")
        ButtonItem7.Text = My.Resources.Spessore_DESC.Replace(" DESC", "↓")
        ButtonItem8.Text = My.Resources.Area_ASC.Replace(" ASC", "↑")
        ButtonItem9.Text = My.Resources.Area_DESC.Replace(" DESC", "↓")
        ButtonItem10.Text = My.Resources.Trasmittanza_ASC.Replace(" ASC", "↑")
        ButtonItem11.Text = My.Resources.Trasmittanza_DESC.Replace(" DESC", "↓")
        ButtonItem13.Text = My.Resources.Capacità_termica_ASC.Replace(" ASC", "↑")
        ButtonItem14.Text = My.Resources.Capacità_termica_DESC.Replace(" DESC", "↓")
        ButtonItem15.Text = My.Resources.Uso_ASC.Replace(" ASC", "↑")
        ButtonItem16.Text = My.Resources.Uso_DESC.Replace(" DESC", "↓")
    End Sub

#Region "Mie proprietà"

    ''' <summary>
    ''' Stores the favourites flag, saves it in the settings and redraws the general archive tree
    ''' with it.
    ''' </summary>
    Public Sub Preferite(ByVal valore As Boolean)
        SoloPreferite = valore
        My.Settings.CheckPreferite = SoloPreferite
        MostraStrutture_ArchivioGenerale(trvStruA, False, True)
    End Sub


    ''' <summary>
    ''' Sets the flag for highlighting unused structures and rebuilds the relation tree so that it
    ''' takes effect.
    ''' </summary>
    Public Sub EvidenziaInutilizzate(ByVal valore As Boolean)
        Inutilizzate = valore
        MostraStrutture_Relazione(AdvTree1, True)
    End Sub

    ''' <summary>
    ''' Mirrors the flag onto the check state of the tree node named "---"; the tree is not rebuilt
    ''' here.
    ''' </summary>
    Public Sub IncludiTutteStrutture(ByVal valore As Boolean)
        IncludiTutte = valore
        trvStruA.FindNodeByName("---").Checked = IncludiTutte
    End Sub

#End Region

    ''' <summary>
    ''' Shows the dialog for choosing between a precalculated and an opaque structure. On OK, the
    ''' ByRef arguments receive the user's choices, and the result is True when the precalculated
    ''' option is checked. On cancel, quit is set, the result is False and the other arguments keep
    ''' their values.
    ''' </summary>
    Private Function FarePrecalcolata(ByRef quit As Boolean, ByRef nome As String, ByRef cosa As frmTermolog.E_QUALE_STRUTTURA, ByRef struttura As Opaca, ByRef verso As String, ByRef OCR As Boolean, ByRef OCR_Tipo As frmWizard_OCR.OCR_TIPO_IMPORT) As Boolean
        On Error Resume Next

        Dim wfPrecalcolata As New frm_PrecalcolataOOpaca

        wfPrecalcolata.cosa = cosa
        If wfPrecalcolata.ShowDialog() = Windows.Forms.DialogResult.OK Then
            cosa = wfPrecalcolata.cosa

            nome = wfPrecalcolata.nome
            verso = wfPrecalcolata.DisperdeVerso
            struttura = wfPrecalcolata.struttura
            OCR = wfPrecalcolata.ImportazioneOCR

            OCR_Tipo = wfPrecalcolata.ImportazioneOCR_Tipo
            FarePrecalcolata = wfPrecalcolata.RadioPrecalcolata.Checked
        Else
            quit = True
            FarePrecalcolata = False
        End If
    End Function


    ''' <summary>
    ''' Starts in-place editing of the first cell of the selected relation node, but only when
    ''' Relazione_GetID returns a positive id; otherwise the user is asked to select a structure.
    ''' </summary>
    Public Sub EditNome()
        On Error Resume Next

        Dim Id As Integer
        Id = Relazione_GetID()
        If Id > 0 Then
            pIndiceCella = 0
            AdvTree1.SelectedNode.BeginEdit(pIndiceCella)
        Else
            MsgBox(My.Resources.Seleziona_una_struttura, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

End Class
