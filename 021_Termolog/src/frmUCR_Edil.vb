' Lets the user pick documents for a building project in a checkbox tree and export them into a
' folder of their choice. OnShown builds the tree: a root node for the project holds the
' condominium-level documents, and its children hold the per-unit documents. Those children are
' either one whole-building node or one node per property unit. Each document node keeps its type
' in Tag, and its parent keeps a GUID in Name. On OK, Esporta first regenerates every checked
' document into the project's temp folder through Stampa and the Stampa* helpers, then copies the
' produced files to the destination and reports any it could not find. The verification report is
' filled by Syncfusion DocIO mail merge from structures held in ZR, ZNR and verifiche_MILANO,
' which are reused while the unit GUID stays the same.
Imports System.IO

Imports DevComponents.AdvTree

Imports Syncfusion.DocIO.DLS

Imports TERMOLOG.Archivi

Imports TERMOLOG.Strumenti

Imports TXTextControl

Public Class frmUCR_Edil

    ''' <summary>
    ''' Project whose temp folder, calculation flags and intervention type decide which documents
    ''' are exportable and how each one is generated; assigned once in the constructor.
    ''' </summary>
    Private progettoCorrente As clProgetto
    ''' <summary>
    ''' Documents offered in the tree; AggiungiNodiDoc filters them by DiCondominio, so each entry
    ''' appears either under the root or under every unit or whole-building node.
    ''' </summary>
    Private ListaDoc As clUCR_Edil_Docs

    ''' <summary>
    ''' Grey style given to the whole node of a document that cannot be exported; InitTree creates
    ''' it, so InitTree must run before any tree is filled.
    ''' </summary>
    Private styleNonEsport As DevComponents.DotNetBar.ElementStyle
    ''' <summary>
    ''' Red style of the "Non esportabile" cell shown in the Errore column.
    ''' </summary>
    Private styleErrore As DevComponents.DotNetBar.ElementStyle

    'variabili per calcolo EPGL
    Private ZR As Archivi.Edificio.clCollezione_ZoneRiscaldate
    ''' <summary>
    ''' The zone collections here and in the field above come from the last envelope calculation.
    ''' PreparaStrutturePerVerifica reads them to pass Btrx dictionaries, so
    ''' inizializzaStruttureDati must set them first.
    ''' </summary>
    Private ZNR As Archivi.Edificio.clCollezione_ZoneConfinanti
    ''' <summary>
    ''' Verification structures for the unit prepared last. StampaVerifiche rebuilds them only when
    ''' this is Nothing or its GUID_Certificazione differs from the requested unit, so repeated
    ''' exports of the same unit reuse them for the life of the form.
    ''' </summary>
    Private verifiche_MILANO As ElencoStrutturePerVerifica

    ''' <summary>
    ''' Order matters here: InitTree creates both node styles and ListaDoc is built from the current
    ''' project, and both happen before OnShown calls MostraCartelle, which needs them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
        progettoCorrente = prog
        InitToolstrip()
        InitTree()

        ListaDoc = New clUCR_Edil_Docs(progettoCorrente)
    End Sub

    ''' <summary>
    ''' Imposto la toolstrip
    ''' </summary>
    Private Sub InitToolstrip()
        ' With On Error Resume Next, a missing image resource leaves a button without an icon
        ' instead of stopping the constructor.
        On Error Resume Next
        btnComprimiTutto.Image = Archivi.My.Resources.Resources.comprimi_16
        btnEspandiSoloSelezione.Image = Archivi.My.Resources.Resources.espandi_selezione_16
        btnEspandiTutto.Image = Archivi.My.Resources.Resources.espandi_16
        'imposto il render personalizzato
        ToolStripDoc.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiatta
    End Sub

    ''' <summary>
    ''' Comprimo tutto
    ''' </summary>
    Private Sub btnComprimiTutto_Click(sender As Object, e As EventArgs) Handles btnComprimiTutto.Click
        TreeDoc.CollapseAll()
    End Sub

    ''' <summary>
    ''' espando solo quelli selezionati
    ''' </summary>
    Private Sub btnEspandiSoloSelezione_Click(sender As Object, e As EventArgs) Handles btnEspandiSoloSelezione.Click
        ' Toggles instead of only expanding: a collapsed selection is expanded, an expanded one is
        ' collapsed, and in both cases the node is scrolled into view. With no selection nothing
        ' happens.
        If TreeDoc.SelectedNode Is Nothing Then
            Exit Sub
        End If
        If Not TreeDoc.SelectedNode.Expanded Then
            TreeDoc.SelectedNode.Expand()
            TreeDoc.SelectedNode.EnsureVisible()
        Else
            TreeDoc.SelectedNode.Collapse()
            TreeDoc.SelectedNode.EnsureVisible()
        End If
    End Sub

    ''' <summary>
    ''' Espande tutto
    ''' </summary>
    Private Sub btnEspandiTutto_Click(sender As Object, e As EventArgs) Handles btnEspandiTutto.Click
        TreeDoc.ExpandAll()
    End Sub

    ''' <summary>
    ''' Seleziono tutti i necessari
    ''' </summary>
    Private Sub btnSel_Click(sender As Object, e As EventArgs) Handles btnSel.Click
        ' Checks every node with a visible checkbox in the first two levels under the first root.
        ' That covers the whole tree MostraCartelle builds: root documents and unit folders at the
        ' first level, unit documents at the second. Non-exportable documents have no visible
        ' checkbox and stay unchecked.
        Dim n As Node

        If TreeDoc.Nodes.Count > 0 Then
            For Each n In TreeDoc.Nodes(0).Nodes
                If n.CheckBoxVisible Then
                    n.Checked = True
                End If
                If n.Nodes.Count > 0 Then
                    For Each nodoFiglio As Node In n.Nodes
                        If nodoFiglio.CheckBoxVisible Then
                            nodoFiglio.Checked = True
                        End If
                    Next
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Deseleziono tutti
    ''' </summary>
    Private Sub btnDesel_Click(sender As Object, e As EventArgs) Handles btnDesel.Click
        ' Unchecks every node the tree currently reports as checked, at whatever depth.
        For Each n In TreeDoc.CheckedNodes
            n.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Sets up the three columns. Documento stretches to fill, Errore is 100 wide for the "Non
    ''' esportabile" label, and Tip is 20 wide for the tip control that AggiungiNodiDoc hosts in
    ''' cell index 2.
    ''' </summary>
    Private Sub InitTree()
        On Error Resume Next
        TreeDoc.BeginUpdate()
        TreeDoc.ClearAndDisposeAllNodes()

        'imposto i colori e li salvo
        helper.advTree_SistemaColori(TreeDoc, True, False, 3)

        'inizializzo le colonne
        TreeDoc.Columns.Clear()
        TreeDoc.Columns.Add(New ColumnHeader("Documento"))
        TreeDoc.Columns.Add(New ColumnHeader("Errore"))
        TreeDoc.Columns.Add(New ColumnHeader("Tip"))
        TreeDoc.Columns(1).Width.Absolute = 100
        TreeDoc.Columns(2).Width.Absolute = 20
        TreeDoc.Columns(0).StretchToFill = True
        TreeDoc.EndUpdate()

        'creo gli stili
        styleNonEsport = New DevComponents.DotNetBar.ElementStyle(CostantiColori.GRIGIO_SCURO)
        styleErrore = New DevComponents.DotNetBar.ElementStyle(Color.Red)
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from scratch. The root's text and Tag are the project file name without
    ''' extension, so a project path ending in Casa.xml gives Casa; the root's Name is never set.
    ''' With centralised heating a single whole-building child is added whose Name is the building
    ''' GUID; otherwise one child is added per unit, named with the unit GUID. Esporta later passes
    ''' these Names to Stampa as the unit identifier.
    ''' </summary>
    Private Sub MostraCartelle()
        On Error Resume Next
        TreeDoc.BeginUpdate()
        TreeDoc.ClearAndDisposeAllNodes()

        Dim nomeCartellaProgetto As String
        nomeCartellaProgetto = System.IO.Path.GetFileNameWithoutExtension(Programma.PathRelXCorrente)
        Dim nodeDoc As New Node(nomeCartellaProgetto)
        nodeDoc.Tag = nomeCartellaProgetto
        nodeDoc.Image = Archivi.My.Resources.Resources.Folder_16x16
        nodeDoc.ImageExpanded = Archivi.My.Resources.Resources.FolderOpen_16x16_72
        TreeDoc.Nodes.Add(nodeDoc)
        ' Passing True adds the condominium documents directly under the root. Their Parent.Parent
        ' is therefore Nothing, which Esporta uses to group them under "Condominio".
        AggiungiNodiDoc(nodeDoc, True)


        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            'aggiungo nodo intero edificio
            Dim nodoIntero As New Node(My.Resources.Intero_edificio)
            nodoIntero.Name = ClGlobal.edificio.GUID
            nodoIntero.Tag = System.IO.Path.Combine(nomeCartellaProgetto, My.Resources.Intero_edificio)
            nodoIntero.Image = Archivi.My.Resources.Resources.Folder_16x16
            nodoIntero.ImageExpanded = Archivi.My.Resources.Resources.FolderOpen_16x16_72
            nodeDoc.Nodes.Add(nodoIntero)
            AggiungiNodiDoc(nodoIntero, False)


            'aggiungo nodo appartamento solo se abbiamo centralizzato non riscaldamento
        Else
            ' Each unit gets its own folder node and its own copy of the non-condominium
            ' documents; a building with zero units leaves the root with only its condominium
            ' documents.
            For index = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                Dim nodoSub As New Node()
                Dim ui As Archivi.Edificio.UnitàImmobiliare = ClGlobal.edificio.UnitàImmobiliari(index)
                nodoSub.Text = ui.Nome
                nodoSub.Name = ui.GUID
                nodoSub.Tag = System.IO.Path.Combine(nomeCartellaProgetto, ui.Nome)
                nodoSub.Image = Archivi.My.Resources.Resources.Folder_16x16
                nodoSub.ImageExpanded = Archivi.My.Resources.Resources.FolderOpen_16x16_72
                ui = Nothing
                nodeDoc.Nodes.Add(nodoSub)
                AggiungiNodiDoc(nodoSub, False)
            Next

        End If

        TreeDoc.EndUpdate()

        'espando
        TreeDoc.ExpandAll()

    End Sub

    ''' <summary>
    ''' Adds one child for each document whose DiCondominio equals the flag. Name is the parent
    ''' Name, an underscore and the document name; Tag is the document type as an Integer, which
    ''' Esporta and Stampa convert back to E_TIPO_DOC. Exportable types get a checkbox, pre-checked
    ''' when the document is Necessario. The others get the grey style, a red "Non esportabile" cell
    ''' and the tip from GetTipErrore, with no checkbox, so they never appear among CheckedNodes.
    ''' </summary>
    Private Sub AggiungiNodiDoc(ByRef nodo As Node, diCondominio As Boolean)


        If ListaDoc Is Nothing Then
            Exit Sub
        End If

        Dim nodoSub As Node

        ' An exception stops the loop and is only logged; nodes added before it stay in the tree.
        Try
            For Each doc In ListaDoc.Where(Function(x) x.DiCondominio = diCondominio)
                nodoSub = New Node
                nodoSub.Text = doc.NomeDocumento
                nodoSub.Name = nodo.Name & "_" & doc.NomeDocumento
                nodoSub.Tag = CInt(doc.Tipo)

                If PuòEsportare(doc.Tipo) Then
                    'necessario, e setto il check (e sono diversi tra condominio e U.I.
                    nodoSub.CheckBoxVisible = True
                    If doc.Necessario Then
                        nodoSub.Checked = True
                    End If
                Else
                    'se non è esportabile inserisco una label che spiega il perchè
                    nodoSub.Style = styleNonEsport
                    nodoSub.Cells.Add(New Cell("Non esportabile", styleErrore))
                    nodoSub.Cells.Add(New Cell())
                    ' Cells(2) is the Tip column: the node text is cell 0 and the two added cells
                    ' are 1 and 2. GetTipErrore may return Nothing, which leaves the cell without
                    ' a control.
                    nodoSub.Cells(2).HostedControl = GetTipErrore(doc.Tipo)
                End If

                nodo.Nodes.Add(nodoSub)

            Next

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try


    End Sub

    'ritorno false se mancano presupposti per esportare
    Private Function PuòEsportare(tipo As clUCR_Edil_Doc.E_TIPO_DOC) As Boolean
        ' Decides, per document type, whether export is possible now. The five report types always
        ' can. Verifiche and Dettagli can only when NecessitaDettagliCENED, given whether the
        ' CENED2 engine has run, returns False. APE and XML can only when that engine has run and
        ' the user is enabled as certifier. Unknown types return False, and an error inside a
        ' check resumes past the Return and ends with the default False.
        On Error Resume Next

        Select Case tipo
            Case clUCR_Edil_Doc.E_TIPO_DOC.Legge10,
            clUCR_Edil_Doc.E_TIPO_DOC.U_Opache,
            clUCR_Edil_Doc.E_TIPO_DOC.U_Finestre,
            clUCR_Edil_Doc.E_TIPO_DOC.Ponti,
            clUCR_Edil_Doc.E_TIPO_DOC.Rinnovabili
                'posso stampare
                Return True
            Case clUCR_Edil_Doc.E_TIPO_DOC.Verifiche,
                clUCR_Edil_Doc.E_TIPO_DOC.Dettagli
                'carico errore se non è stato calcolato Cened
                Return Not frmAlertDettagliCENED.NecessitaDettagliCENED(progettoCorrente.IsCalcolatoMotoreCENED2())
            Case clUCR_Edil_Doc.E_TIPO_DOC.APE,
                 clUCR_Edil_Doc.E_TIPO_DOC.XML
                Return progettoCorrente.IsCalcolatoMotoreCENED2() AndAlso
                    Abilitazione.AbilitatoCertificatore(True)
            Case Else
                Return False
        End Select

    End Function

    'ritorna la scritta di errore in relazione al tipo
    Private Function GetTipErrore(tipo As clUCR_Edil_Doc.E_TIPO_DOC) As RensaTra.Controlli.LogicalTipBox
        'nessun errore
        Select Case tipo
            ' Builds the tip shown beside a non-exportable document, using the same cases as
            ' PuòEsportare; the always-exportable types return Nothing. For Verifiche and Dettagli
            ' a message is set only when Programma.AbilitaSalvataggioTXT returns False; otherwise
            ' an empty tip box is returned.
            Case clUCR_Edil_Doc.E_TIPO_DOC.Legge10,
            clUCR_Edil_Doc.E_TIPO_DOC.U_Opache,
            clUCR_Edil_Doc.E_TIPO_DOC.U_Finestre,
            clUCR_Edil_Doc.E_TIPO_DOC.Ponti,
            clUCR_Edil_Doc.E_TIPO_DOC.Rinnovabili
                Return Nothing

            Case clUCR_Edil_Doc.E_TIPO_DOC.Verifiche,
            clUCR_Edil_Doc.E_TIPO_DOC.Dettagli
                Dim tb As New RensaTra.Controlli.LogicalTipBox()
                If (Not Programma.AbilitaSalvataggioTXT()) Then
                    tb.SetMsgTip(Programma.File_Tooltip(), "000110_Ucredil_Dettagli", Programma.Folder_ImmaginiHelp())
                End If
                Return tb

            ' APE and XML test IsLombardia, then the CENED2 calculation, then certifier
            ' enablement, calling SetMsgTip for each failed test, so one tip box can receive more
            ' than one call.
            Case clUCR_Edil_Doc.E_TIPO_DOC.APE,
                 clUCR_Edil_Doc.E_TIPO_DOC.XML
                Dim tb As New RensaTra.Controlli.LogicalTipBox()
                'prima il cened
                If (Not progettoCorrente.IsLombardia) Then
                    tb.SetMsgTip(Programma.File_Tooltip(), "000109_Ucredil_CENED", Programma.Folder_ImmaginiHelp())
                Else
                    'poi cened2
                    If (Not progettoCorrente.IsCalcolatoMotoreCENED2()) Then
                        tb.SetMsgTip(Programma.File_Tooltip(), "000207_Ucredil_naevlarix", Programma.Folder_ImmaginiHelp())
                    End If
                End If
                'infine per tutti va abilitato APE
                If (Not AbilitazioneCache.Cache.AbilitatoCertificatore(True)) Then
                    tb.SetMsgTip(Programma.File_Tooltip(), "000108_Ucredil_APE", Programma.Folder_ImmaginiHelp())
                End If
                Return tb

            Case Else
                Return Nothing
        End Select


    End Function


    ''' <summary>
    ''' Inizializzo le strutture
    ''' </summary>
    Private Sub inizializzaStruttureDati(guidUI As String)
        'cerco le strutture Involucro
        Dim qualeCalcolare = E_QUANTO_CALCOLO.Una_Unita_Immobiliare
        ' Passing the building GUID instead of a unit GUID switches the envelope calculation from
        ' a single unit to the whole building; StampaVerifiche relies on the same equality test to
        ' tell the two apart.
        If guidUI = ClGlobal.edificio.GUID Then
            qualeCalcolare = E_QUANTO_CALCOLO.Tutto
        End If

        ' CalcolaInvolucro works in the global temp folder; only the two zone collections of its
        ' result are kept, for PreparaStrutturePerVerifica.
        Dim invo As clInvolucro = CalcolaInvolucro(guidUI, qualeCalcolare, ClGlobal.edificio, progettoCorrente, ClGlobal.folderTemp)

        ZR = invo.ZoneRiscaldate_INV
        ZNR = invo.ZoneNON_e_SerreSolari_INV
    End Sub

    ''' <summary>
    ''' Inizializzo le strutture da verificare
    ''' </summary>
    Private Sub PreparaStrutturePerVerifica(guidUI As String)
        ' Must run after inizializzaStruttureDati because it reads ZR and ZNR; with On Error
        ' Resume Next, a failing step is skipped and the following ones still run.
        On Error Resume Next
        ' The certification scope follows the same rule as inizializzaStruttureDati: the building
        ' GUID means the whole building, and any other value means one unit.
        Dim tipoCert As ElencoStrutturePerVerifica.E_CERTIFICAZIONE = ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI
        If guidUI = ClGlobal.edificio.GUID Then
            tipoCert = ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO
        End If
        verifiche_MILANO = New ElencoStrutturePerVerifica(tipoCert, guidUI, ElencoStrutturePerVerifica.E_COSA_VERIFICO.RegolamentoEdilizio_ComuneDiMilano, ClGlobal.edificio, progettoCorrente, folderTemp)

        ' Btrx dictionaries are passed only for zone collections that exist; a Nothing collection
        ' leaves the matching property as the constructor set it.
        If Not (ZR Is Nothing) Then
            verifiche_MILANO.DizionarioBtrx = ZR.GetBtrx("")
        End If
        'inizializzo le strutture non riscaldate per possibile flusso verso terreno (se necessario)
        If Not (ZNR Is Nothing) Then
            verifiche_MILANO.DizionarioBtrxZNR = ZNR.GetBtrx()
        End If

        verifiche_MILANO.PreparaPerVerifica()

    End Sub


    Private Function Esporta() As Boolean
        On Error Resume Next

        ' Nothing checked means nothing to do: the user is told and False keeps the form open.
        If TreeDoc.CheckedNodes.Count = 0 Then
            MsgBox(My.Resources.Non_hai_selezionato_nessun_doc, vbInformation, My.Resources.Attenzione)
            Return False
        End If

        Dim folderDest As String
        ' The proposed destination is a subfolder of Folder_UCR_Edil named after the project file;
        ' it is created beforehand so the folder browser can open on it.
        folderDest = Path.Combine(Programma.Folder_UCR_Edil, Path.GetFileNameWithoutExtension(Programma.PathRelXCorrente))
        If Not Directory.Exists(folderDest) Then
            Directory.CreateDirectory(folderDest)
        End If

        'lo faccio scegliere
        Using fbd As New RensaTra.LogicalFolderBrowser()
            fbd.RootFolder = Environment.SpecialFolder.MyComputer
            fbd.SelectedPath = folderDest
            ' Cancelling the dialog returns False before any document is generated.
            If fbd.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Return False
            End If
            folderDest = fbd.SelectedPath
        End Using

        Me.Cursor = Cursors.WaitCursor

        'creo i file prima del salvataggio
        For Each n As Node In TreeDoc.CheckedNodes
            ' In the first pass every checked document is regenerated into the project temp folder
            ' before anything is copied. StampaOpache, StampaFinestre and StampaPonti return True
            ' only when their progress window is cancelled, and any True here aborts the export. A
            ' type checked under several units is generated once per checked node: StampaVerifiche
            ' writes a file per unit, while the three helpers above overwrite one fixed file each.
            If Stampa(n.Tag, n.Parent.Name) Then
                Me.Cursor = Cursors.Default
                Return False
            End If
        Next


        'contiene (non Esportabili dal profilo)
        Dim dizioNonEsport As New Dictionary(Of String, List(Of String))
        Dim nomeUIDest As String

        ' In the second pass each file is copied, and failures are grouped by destination.
        ' Documents whose parent is the root go under "Condominio"; the rest go under their unit
        ' node's text. For example, two missing documents under unit A give the key A with both
        ' names in its list.
        For Each n As Node In TreeDoc.CheckedNodes
            If Not Esporta(n, folderDest) Then
                If (n.Parent.Parent Is Nothing) Then
                    nomeUIDest = "Condominio"
                Else
                    nomeUIDest = n.Parent.Text
                End If
                If Not dizioNonEsport.ContainsKey(nomeUIDest) Then
                    dizioNonEsport.Add(nomeUIDest, New List(Of String))
                End If

                dizioNonEsport(nomeUIDest).Add(n.Text)
            End If
        Next

        'ho 100% esportazione fatta
        If dizioNonEsport.Count = 0 Then
            MsgBox(My.Resources.Esportazione_effettuata_Ti_mos1, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            ' The summary puts each destination on its own line, followed by its documents
            ' prefixed with " - ", then the resource hints. Explorer opens on the destination
            ' whether or not everything was exported.
            Dim strFile As String = My.Resources.Non_sono_riuscito_ad_esportare + vbCrLf

            For Each dest In dizioNonEsport.Keys
                strFile = strFile + dest + vbCrLf
                For Each doc In dizioNonEsport(dest)
                    strFile = strFile + " - " + doc + vbCrLf
                Next
            Next
            strFile = strFile + My.Resources.Prova_a_calcolare_le_unità_imm + vbCrLf
            strFile = strFile + vbCrLf + My.Resources.Ti_mostro_i_file_generati

            MsgBox(strFile, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
        'mostro i file generati
        System.Diagnostics.Process.Start("Explorer.exe", folderDest)

        Me.Cursor = Cursors.Default

        Return True

    End Function

    ''' <summary>
    ''' Crea il file prima dell'esportazione.
    ''' </summary>
    Private Function Stampa(tipo As clUCR_Edil_Doc.E_TIPO_DOC, guidUI As String) As Boolean
        ' Generates one document type into the temp folder. False means continue, even when
        ' generation failed, because missing files are found later by Esporta(nodo, ...). Legge10
        ' and Dettagli fall through to the default False. APE and XML generate nothing here, so
        ' for them Esporta copies whatever is already in the temp folder. guidUI is the Name of
        ' the document's parent node.
        On Error Resume Next
        Select Case tipo
            Case clUCR_Edil_Doc.E_TIPO_DOC.Legge10
                StampaLegge10()
            Case clUCR_Edil_Doc.E_TIPO_DOC.Dettagli
                ' The silent results-table export runs only when the CENED2 engine has not been
                ' calculated; otherwise Dettagli generates nothing here.
                If Not progettoCorrente.IsCalcolatoMotoreCENED2 Then
                    Using frminvo = New frmTabelleRisultati_2013(frmTabelleRisultati_2013.E_COSA.Involucro_H, ClGlobal.edificio, progettoCorrente, progettoCorrente.folderTemp, False, False, "", False)
                        frminvo.EsportazioneSilente()
                    End Using

                End If

            Case clUCR_Edil_Doc.E_TIPO_DOC.APE

            Case clUCR_Edil_Doc.E_TIPO_DOC.XML

            Case clUCR_Edil_Doc.E_TIPO_DOC.U_Opache
                Return StampaOpache()
            Case clUCR_Edil_Doc.E_TIPO_DOC.U_Finestre
                Return StampaFinestre()
            Case clUCR_Edil_Doc.E_TIPO_DOC.Ponti
                Return StampaPonti()
            Case clUCR_Edil_Doc.E_TIPO_DOC.Rinnovabili
                Dim rinn As Termolog.Elementi.Rinnovabili = New Termolog.Elementi.Rinnovabili(ClGlobal.edificio, progettoCorrente, progettoCorrente.folderTemp)
                Return rinn.Stampa_RelazioneRinnovabili()
            Case clUCR_Edil_Doc.E_TIPO_DOC.Verifiche
                'scrivo il file da copiare
                Return StampaVerifiche(guidUI)

            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' esporto il file prendendolo da dove serve
    ''' </summary>
    Private Function Esporta(nodo As Node, folderDest As String) As Boolean
        ' Copies one generated file to the destination and returns True. If neither the expected
        ' file nor a .pdf with the same base name is in the temp folder, it falls through with the
        ' default False, which Esporta reports as not exported. FileDiCondominio, given the CENED2
        ' flag, decides whether the type has one building-level file or one file per unit.
        On Error Resume Next
        Dim fileOrigine As String
        Dim fileDest As String
        Dim tipo As clUCR_Edil_Doc.E_TIPO_DOC
        ' AggiungiNodiDoc stored Tag as an Integer; this assignment converts it back to the enum.
        tipo = nodo.Tag

        'la lista contiene solo quelli " esportabili"
        'se di centralizzati copio un file
        If clUCR_Edil_Doc.FileDiCondominio(tipo, progettoCorrente.IsCalcolatoMotoreCENED2) Then
            fileOrigine = Path.Combine(progettoCorrente.folderTemp, clUCR_Edil_Doc.GetFileName(tipo))
            If Not File.Exists(fileOrigine) Then
                ' Falls back to the .pdf variant that the Stampa helpers write when the user
                ' accepts saving as PDF after a save error.
                fileOrigine = Path.Combine(progettoCorrente.folderTemp, Path.GetFileNameWithoutExtension(fileOrigine) & ".pdf")
            End If
            If File.Exists(fileOrigine) Then
                'nome file dest
                fileDest = Path.Combine(folderDest, Path.GetFileNameWithoutExtension(clUCR_Edil_Doc.GetDestFileName(tipo)) & Path.GetExtension(fileOrigine))
                File.Copy(fileOrigine, fileDest, True)
                Return True
            End If
        Else
            'altrimenti li prendo dalla UI
            fileOrigine = Path.GetFileNameWithoutExtension(clUCR_Edil_Doc.GetFileName(tipo)) & "_" & nodo.Parent.Name & Path.GetExtension(clUCR_Edil_Doc.GetFileName(tipo))
            fileOrigine = Path.Combine(progettoCorrente.folderTemp, fileOrigine)

            If Not File.Exists(fileOrigine) Then
                fileOrigine = Path.Combine(progettoCorrente.folderTemp, Path.GetFileNameWithoutExtension(fileOrigine) & ".pdf")
            End If
            If File.Exists(fileOrigine) Then
                'nome file dest
                folderDest = Path.Combine(folderDest, nodo.Parent.Text)
                If Not Directory.Exists(folderDest) Then
                    Directory.CreateDirectory(folderDest)
                End If
                fileDest = Path.Combine(folderDest, Path.GetFileNameWithoutExtension(clUCR_Edil_Doc.GetDestFileName(tipo)) & Path.GetExtension(fileOrigine))
                File.Copy(fileOrigine, fileDest, True)
                Return True
            End If

        End If
    End Function

#Region "Stampa"

    ''' <summary>
    ''' Generates the technical report, with attachments excluded, by showing FrmStampaAutomatica
    ''' modally. The dialog appears only if errore is still False after the form is constructed. The
    ''' output path is StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT in the temp folder, and Stampa
    ''' ignores the outcome.
    ''' </summary>
    Private Sub StampaLegge10()
        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor

        Dim percorsoDoc As String = Path.Combine(progettoCorrente.folderTemp, StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT(False))

        Dim errore As Boolean = False

        Using FrmStampaAutomatica As New FrmStampaAutomatica(progettoCorrente, ClGlobal.edificio, progettoCorrente.folderTemp, percorsoDoc, ClGlobal.E_COSA_STAMPO.RELAZIONE, errore, "", Nothing)
            FrmStampaAutomatica.EscludiAllegati = True

            If Not errore Then
                FrmStampaAutomatica.ShowDialog()
            End If
        End Using

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the opaque-structure transmittance document in an off-screen TextControl from the
    ''' Scheda_isolamento_opache.doc template. It appends the sheets of each used precalculated
    ''' structure, opaque element and ground floor, then saves under the U_Opache file name in the
    ''' temp folder. It returns True when the user cancels at a checkpoint and False otherwise, even
    ''' when saving failed.
    ''' </summary>
    Private Function StampaOpache() As Boolean
        On Error Resume Next

        'Aggiorno Strutture utilizzate
        clDati.AggiornaStruttureUtilizzate_ProprietaProgetto_QualiAllegatiStampare(progettoCorrente.folderTemp, progettoCorrente)

        Using frmStatus As New frmStatus
            frmStatus.Text = My.Resources.Trasmittanza_strutture_opache
            frmStatus.StatoVisibile = True
            frmStatus.AnnullaAbilitato = True

            '2 = Apertura e Salvataggio
            frmStatus.Maximum = 2 + progettoCorrente.IstanzaProprieta.ContaPrecalcolate_Utilizzate + progettoCorrente.IstanzaProprieta.ContaOpacheNonVetro_Utilizzate + progettoCorrente.IstanzaProprieta.ContaPavimentiSuTerreno_Utilizzati

            ' With 3 precalculated, 5 opaque and 1 ground-floor structure in use, the maximum is 2
            ' + 3 + 5 + 1 = 11. This method advances one step after the template and one after
            ' saving; the attach calls receive the progress bar for the rest.
            frmStatus.Show(Me)

            Using txtApp As New TextControl
                ' CreateControl creates the TextControl's handle although it is never placed on a
                ' form.
                txtApp.CreateControl()

                frmStatus.Stato = My.Resources.Isolamento
                Dim percorsoDocOpache As String = Path.Combine(Programma.Folder_Templates, "Scheda_isolamento_opache.doc")
                GestoreTxtControl.CaricaFile(txtApp, percorsoDocOpache, False)

                '' aggiorno Tabelle
                ' il progetto non necessita di uuuGuid come parametro
                Elementi.Isolamento.SostituisciCampiRelazione_Tabelle(ClGlobal.edificio, progettoCorrente, progettoCorrente.folderTemp, txtApp, Nothing, Nothing)

                frmStatus.Avanza(1)

                ' Returning from inside the Using blocks still disposes the TextControl and the
                ' status form.
                If frmStatus.Annullato Then Return True

                frmStatus.Stato = My.Resources.Scheda_precalcolate
                Archivi.Elementi.PrecalcolataPerStampa.AllegaTuttiUtilizzati(progettoCorrente, progettoCorrente.folderTemp, txtApp, frmStatus.GetProgressBar)
                If frmStatus.Annullato Then Return True

                frmStatus.Stato = My.Resources.Scheda_opache
                Archivi.Elementi.OpacaPerStampa.AllegaTuttiUtilizzati(progettoCorrente, progettoCorrente.folderTemp, txtApp, frmStatus.GetProgressBar, True)
                If frmStatus.Annullato Then Return True

                frmStatus.Stato = My.Resources.Scheda_Str_su_terreno
                Archivi.Elementi.PavimentoPerStampa.AllegaTuttiUtilizzati(progettoCorrente, progettoCorrente.folderTemp, txtApp, frmStatus.GetProgressBar)
                If frmStatus.Annullato Then Return True


                frmStatus.Stato = My.Resources.Salvataggio

                'salvo
                Err.Clear()
                Dim fileDest As String = Path.Combine(progettoCorrente.folderTemp, clUCR_Edil_Doc.GetFileName(clUCR_Edil_Doc.E_TIPO_DOC.U_Opache))
                If File.Exists(fileDest) Then
                    File.Delete(fileDest)
                End If
                'aggiungo il numero di pagina
                GestoreTxtControl.aggiungiNumeroDiPagina(txtApp)
                GestoreTxtControl.SalvaFile(txtApp, fileDest)

                frmStatus.Avanza(1)

                If Err.Description <> "" Then
                    ' se si verifica un errore possibile registrarlo nel file
                    LogWriter.Log.WriteMessage(Err.Description, TraceEventType.Error)

                    ' When ErroreSalvataggio recognises the error, the user may retry as PDF under
                    ' the same base name with .pdf, the name Esporta(nodo, ...) looks for when the
                    ' original is missing.
                    If GestoreTxtControl.ErroreSalvataggio(Err.Description) Then
                        Err.Clear()
                        If MsgBox(My.Resources.Sto_riscontrando_difficoltà_a_ & vbCrLf & My.Resources.Vuoi_provare_a_salvarlo_in_for, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                            fileDest = Path.Combine(Path.GetDirectoryName(fileDest), Path.GetFileNameWithoutExtension(fileDest) & ".pdf")
                            If File.Exists(fileDest) Then
                                File.Delete(fileDest)
                            End If
                            GestoreTxtControl.SalvaFile(txtApp, fileDest)
                        End If
                    End If
                End If

            End Using

            frmStatus.Close()

        End Using
        Return False

    End Function

    ''' <summary>
    ''' Same flow as StampaOpache, for windows: template Scheda_isolamento_serramenti.doc, one sheet
    ''' per used window, saved under the U_Finestre name. The progress maximum is 2 plus the windows
    ''' in use, so 4 windows give 6.
    ''' </summary>
    Private Function StampaFinestre() As Boolean
        On Error Resume Next

        'Aggiorno Strutture utilizzate
        clDati.AggiornaStruttureUtilizzate_ProprietaProgetto_QualiAllegatiStampare(progettoCorrente.folderTemp, progettoCorrente)

        Using frmStatus As New frmStatus
            frmStatus.Text = My.Resources.Trasmittanza_dei_serramenti
            frmStatus.StatoVisibile = True
            frmStatus.AnnullaAbilitato = True

            '2 = Apertura e Salvataggio
            frmStatus.Maximum = 2 + progettoCorrente.IstanzaProprieta.ContaFinestre_Utilizzate
            frmStatus.Show(Me)

            Using txtApp As New TextControl
                txtApp.CreateControl()

                frmStatus.Stato = My.Resources.Isolamento
                Dim percorsoDocFinestre As String = Path.Combine(Programma.Folder_Templates, "Scheda_isolamento_serramenti.doc")
                GestoreTxtControl.CaricaFile(txtApp, percorsoDocFinestre, False)


                '' aggiorno Tabelle
                ' il progetto non necessita di uuuGuid come parametro
                Elementi.Isolamento.SostituisciCampiRelazione_Tabelle(ClGlobal.edificio, progettoCorrente, progettoCorrente.folderTemp, txtApp, Nothing, Nothing)


                frmStatus.Avanza(1)

                If frmStatus.Annullato Then Return True

                frmStatus.Stato = My.Resources.Scheda_serramenti
                Archivi.Elementi.FinestraPerStampa.AllegaTuttiUtilizzati(progettoCorrente, progettoCorrente.folderTemp, txtApp, frmStatus.GetProgressBar)
                If frmStatus.Annullato Then Return True

                frmStatus.Stato = My.Resources.Salvataggio

                'salvo
                Err.Clear()
                Dim fileDest As String = Path.Combine(progettoCorrente.folderTemp, clUCR_Edil_Doc.GetFileName(clUCR_Edil_Doc.E_TIPO_DOC.U_Finestre))
                If File.Exists(fileDest) Then
                    File.Delete(fileDest)
                End If
                GestoreTxtControl.SalvaFile(txtApp, fileDest)

                frmStatus.Avanza(1)

                'aggiungo il numero di pagina
                Dim txtNP As New TextControl
                ' Page numbers are added in a second pass: the saved file is reloaded into a new
                ' TextControl, numbered and saved over itself. The Err.Description check below
                ' therefore also covers this reload.
                txtNP.CreateControl()
                GestoreTxtControl.CaricaFile(txtNP, fileDest, True)
                GestoreTxtControl.aggiungiNumeroDiPagina(txtNP)
                GestoreTxtControl.SalvaFile(txtNP, fileDest)
                txtNP.Dispose()

                If Err.Description <> "" Then
                    ' se si verifica un errore possibile registrarlo nel file
                    LogWriter.Log.WriteMessage(Err.Description, TraceEventType.Error)

                    If GestoreTxtControl.ErroreSalvataggio(Err.Description) Then
                        Err.Clear()
                        If MsgBox(My.Resources.Sto_riscontrando_difficoltà_a_ & vbCrLf & My.Resources.Vuoi_provare_a_salvarlo_in_for, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                            fileDest = Path.Combine(Path.GetDirectoryName(fileDest), Path.GetFileNameWithoutExtension(fileDest) & ".pdf")
                            If File.Exists(fileDest) Then
                                File.Delete(fileDest)
                            End If
                            GestoreTxtControl.SalvaFile(txtApp, fileDest)
                        End If
                    End If
                End If

            End Using

            frmStatus.Close()

        End Using
        Return False
    End Function


    ''' <summary>
    ''' Builds the thermal-bridge sheets with no template, so the maximum is 1 plus the bridges in
    ''' use and only the save step advances it. AllegaTuttiUtilizzati fills listaNomiDaStampare with
    ''' names, which are listed in an information message after saving. A cancel returns True before
    ''' that message is shown.
    ''' </summary>
    Private Function StampaPonti() As Boolean
        On Error Resume Next

        'Aggiorno Strutture utilizzate
        clDati.AggiornaStruttureUtilizzate_ProprietaProgetto_QualiAllegatiStampare(progettoCorrente.folderTemp, progettoCorrente)


        Dim listaNomiDaStampare As New List(Of String)

        Using frmStatus As New frmStatus
            frmStatus.Text = My.Resources.Analisi_ponti_termici
            frmStatus.StatoVisibile = True
            frmStatus.AnnullaAbilitato = True

            frmStatus.Maximum = 1 + progettoCorrente.IstanzaProprieta.ContaPonti_Utilizzati
            frmStatus.Show(Me)

            Using txtApp As New TextControl
                txtApp.CreateControl()

                frmStatus.Stato = My.Resources.Scheda_ponti_termici
                Archivi.Elementi.PonteTermicoPerStampa.AllegaTuttiUtilizzati(progettoCorrente, progettoCorrente.folderTemp, txtApp, frmStatus.GetProgressBar, listaNomiDaStampare)
                If frmStatus.Annullato Then Return True

                frmStatus.Stato = My.Resources.Salvataggio
                'salvo
                Err.Clear()
                Dim fileDest As String = Path.Combine(progettoCorrente.folderTemp, clUCR_Edil_Doc.GetFileName(clUCR_Edil_Doc.E_TIPO_DOC.Ponti))
                If File.Exists(fileDest) Then
                    File.Delete(fileDest)
                End If
                GestoreTxtControl.SalvaFile(txtApp, fileDest)
                frmStatus.Avanza(1)

                If Err.Description <> "" Then
                    ' se si verifica un errore possibile registrarlo nel file
                    LogWriter.Log.WriteMessage(Err.Description, TraceEventType.Error)

                    If GestoreTxtControl.ErroreSalvataggio(Err.Description) Then
                        Err.Clear()
                        If MsgBox(My.Resources.Sto_riscontrando_difficoltà_a_ & vbCrLf & My.Resources.Vuoi_provare_a_salvarlo_in_for, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                            fileDest = Path.Combine(Path.GetDirectoryName(fileDest), Path.GetFileNameWithoutExtension(fileDest) & ".pdf")
                            If File.Exists(fileDest) Then
                                File.Delete(fileDest)
                            End If
                            GestoreTxtControl.SalvaFile(txtApp, fileDest)
                        End If
                    End If
                End If

            End Using

            frmStatus.Close()

        End Using

        'se ho ponti senza TB
        If listaNomiDaStampare.Count > 0 Then
            Dim msg As String = My.Resources.Non_ho_trovato_le_schede_tecni + vbCr + vbLf
            For Each p In listaNomiDaStampare
                msg = msg + " - " + p + vbCr + vbLf
            Next
            msg = msg + vbCr + vbLf + My.Resources.Verifica_di_aver_eseguito_la_R
            MsgBox(msg, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

        Return False

    End Function


    ''' <summary>
    ''' Fills the Verifiche Word template by mail merge and saves it in the temp folder as base
    ''' name, underscore, guidUI and extension, the name Esporta(nodo, ...) expects. Each section
    ''' builds a one-table DataSet whose table name equals the merge group, then calls
    ''' ExecuteNestedGroup once. The method always returns False; if the CENED2 log cannot be loaded
    ''' the file is deleted, so the later copy reports the document as missing.
    ''' </summary>
    Private Function StampaVerifiche(guidUI As String) As Boolean
        On Error Resume Next
        Dim fileDest As String

        fileDest = Path.GetFileNameWithoutExtension(clUCR_Edil_Doc.GetFileName(clUCR_Edil_Doc.E_TIPO_DOC.Verifiche)) & "_" & guidUI & Path.GetExtension(clUCR_Edil_Doc.GetFileName(clUCR_Edil_Doc.E_TIPO_DOC.Verifiche))
        fileDest = Path.Combine(progettoCorrente.folderTemp, fileDest)
        If File.Exists(fileDest) Then
            File.Delete(fileDest)
        End If

        ' The whole building is meant when guidUI equals the building GUID, as with the
        ' whole-building node from MostraCartelle; this selects the unit-name row and the area sum
        ' below.
        Dim isCondominio As Boolean = (guidUI = ClGlobal.edificio.GUID)

        'devo caricare le strutture
        If IsNothing(verifiche_MILANO) OrElse Not verifiche_MILANO.GUID_Certificazione = guidUI Then
            'ricarico la tabella delle strutture
            inizializzaStruttureDati(guidUI)
            'cerco le strutture da stampare
            PreparaStrutturePerVerifica(guidUI)
        End If

        ' The template has the Verifiche file name in Folder_Templates; it is copied over fileDest
        ' with overwrite, then opened in the binary Word .doc format.
        Dim fileModello As String = Path.Combine(Programma.Folder_Templates(), clUCR_Edil_Doc.GetFileName(clUCR_Edil_Doc.E_TIPO_DOC.Verifiche))

        'copio il doc
        File.Copy(fileModello, fileDest, True)


        'apro
        Dim doc As WordDocument = New WordDocument
        doc.Open(fileDest, Syncfusion.DocIO.FormatType.Doc)

        'pulisco
        doc.MailMerge.RemoveEmptyGroup = True
        ' These options are set once and apply to every ExecuteNestedGroup call below. A group
        ' whose table has no rows, such as EPGL for other intervention types, is dropped together
        ' with empty paragraphs, and unmatched fields are cleared.
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        'preparo i dati
        Dim mergeGroupNames As New ArrayList()
        Dim de As DictionaryEntry

        'inizio la stampa
        Dim ds As New DataSet
        ds.Tables.Add("ucredil")
        ds.Tables("ucredil").Columns.Add("nomeUI", GetType(String))

        'aggiungo la/le UI
        mergeGroupNames.Clear()
        ' Each DictionaryEntry pairs a group name with an empty command string; mergeGroupNames is
        ' cleared and refilled for every section, so each call runs exactly one group.
        de = New DictionaryEntry("ucredil", String.Empty)
        mergeGroupNames.Add(de)

        If isCondominio Then
            ' The unit-name row holds the Intero_edificio resource for the whole building,
            ' otherwise the name of the unit found by GUID.
            ds.Tables("ucredil").Rows.Add(My.Resources.Intero_edificio)
        Else
            ds.Tables("ucredil").Rows.Add(ClGlobal.edificio.UnitàImmobiliari.Find(guidUI).Nome)
        End If

        doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)


        ''EPLG e verifica
        ds = New DataSet
        ds.Tables.Add("EPGL")
        ds.Tables("EPGL").Columns.Add("Valore_EPGL", GetType(String))
        ds.Tables("EPGL").Columns.Add("Limite_EPGL_rif", GetType(String))
        ds.Tables("EPGL").Columns.Add("Verificato_EPLG", GetType(String))

        'aggiungo la/le UI
        mergeGroupNames.Clear()
        de = New DictionaryEntry("EPGL", String.Empty)
        mergeGroupNames.Add(de)

        'epgl e sua verifica (calcolo dalla tabella output)
        If Not (progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NUOVA_COSTRUZIONE AndAlso
            progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello AndAlso
            progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello AndAlso
            progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente AndAlso
            progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.ManutStraordinaria) OrElse
            progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione Then

            'leggo lo xml
            Dim cosaCalcolo As ClGlobal.E_COSA_CALCOLO
            ' The If above is true when the intervention type equals one of the five listed values
            ' or NN_Nuova_costruzione_o_demolizione_e_ricostruzione, because Not of a chain of <>
            ' tests is true as soon as one matches. ManutStraordinaria therefore adds the EPGL
            ' row; any other type leaves the table empty. OutputXML_IMPIANTO_ParametriDefault
            ' receives cosaCalcolo before it is passed to the output reader.
            ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cosaCalcolo)
            Dim outputXML As clCertificazione_OUTPUT

            'la prima riga è l'edificio di progetto
            If progettoCorrente.SuperBonusProgettista Then
                ' The two readers differ only in their label argument, "VERIFICHE" when
                ' SuperBonusProgettista is set; both read from the global temp folder for this
                ' guidUI.
                outputXML = New clCertificazione_OUTPUT("", ClGlobal.folderTemp, guidUI, False, False, False, False, "VERIFICHE", cosaCalcolo, False)
            Else
                outputXML = New clCertificazione_OUTPUT("", ClGlobal.folderTemp, guidUI, False, False, False, False, "", cosaCalcolo, False)
            End If
            outputXML.CaricaDaXML()
            Dim Ep_gl_verificato As String = "-"

            If Not Double.IsNaN(outputXML.Ep_gl_tot) Then
                ' The verdict is SI when the total is at or below the project limit and NO above
                ' it; it stays "-" when the total is NaN. For example, 42.1 against a limit of
                ' 45.0 gives SI. Both values are written with two decimals.
                Ep_gl_verificato = IIf(outputXML.Ep_gl_tot <= outputXML.Ep_gl_Limite_tot_PRO, "SI", "NO")
            End If

            ds.Tables("EPGL").Rows.Add(outputXML.Ep_gl_tot.ToString("N2"), outputXML.Ep_gl_Limite_tot_PRO.ToString("N2"), Ep_gl_verificato)
        End If


        doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)

        'Strutture Verticali Opache - Valori U e verifica
        ds = New DataSet
        ds.Tables.Add("Strutture_U")
        ds.Tables("Strutture_U").Columns.Add("Strutture_U", GetType(String))
        ds.Tables("Strutture_U").Columns.Add("Valore_U_primo", GetType(String))
        ds.Tables("Strutture_U").Columns.Add("Limite_TRAS", GetType(String))
        ds.Tables("Strutture_U").Columns.Add("Verificato_U", GetType(String))

        'aggiungo la/le UI
        mergeGroupNames.Clear()
        de = New DictionaryEntry("Strutture_U", String.Empty)
        mergeGroupNames.Add(de)

        ' Each U-value section adds one row per structure: description, corrected U, limit and
        ' verdict strings. An empty list gets a single "Verifica non richiesta" row with dashes,
        ' so the group is not dropped as empty. The floor, roof, internal partition, ground and
        ' window sections below repeat this with their own lists.
        Dim num As Integer = verifiche_MILANO.VerificaU_Strutture_Verticali_Opache.Count
        If num > 0 Then
            For Each strut In verifiche_MILANO.VerificaU_Strutture_Verticali_Opache
                ds.Tables("Strutture_U").Rows.Add(strut.Descrizione, strut.Ucorretta_str, strut.Ulimite_str, strut.Verifica)
            Next
        Else
            ds.Tables("Strutture_U").Rows.Add("Verifica non richiesta", "-", "-", "-")
        End If
        doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)


        'Strutture Orizzontali Opache inferiori - Valori U e verifica
        ds = New DataSet
        ds.Tables.Add("Strutture_pavimento_U")
        ds.Tables("Strutture_pavimento_U").Columns.Add("Strutture_U", GetType(String))
        ds.Tables("Strutture_pavimento_U").Columns.Add("Valore_U_primo", GetType(String))
        ds.Tables("Strutture_pavimento_U").Columns.Add("Limite_TRAS", GetType(String))
        ds.Tables("Strutture_pavimento_U").Columns.Add("Verificato_U", GetType(String))

        'aggiungo la/le UI
        mergeGroupNames.Clear()
        de = New DictionaryEntry("Strutture_pavimento_U", String.Empty)
        mergeGroupNames.Add(de)

        num = verifiche_MILANO.VerificaU_Strutture_Orizzontali_Opache_Pavimento.Count
        If num > 0 Then
            For Each strut In verifiche_MILANO.VerificaU_Strutture_Orizzontali_Opache_Pavimento
                ds.Tables("Strutture_pavimento_U").Rows.Add(strut.Descrizione, strut.Ucorretta_str, strut.Ulimite_str, strut.Verifica)
            Next

        Else
            ds.Tables("Strutture_pavimento_U").Rows.Add("Verifica non richiesta", "-", "-", "-")
        End If
        doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)


        'Strutture Orizzontali Opache superiori - Valori U e verifica
        ds = New DataSet
        ds.Tables.Add("Strutture_copertura_U")
        ds.Tables("Strutture_copertura_U").Columns.Add("Strutture_U", GetType(String))
        ds.Tables("Strutture_copertura_U").Columns.Add("Valore_U_primo", GetType(String))
        ds.Tables("Strutture_copertura_U").Columns.Add("Limite_TRAS", GetType(String))
        ds.Tables("Strutture_copertura_U").Columns.Add("Verificato_U", GetType(String))

        'aggiungo la/le UI
        mergeGroupNames.Clear()
        de = New DictionaryEntry("Strutture_copertura_U", String.Empty)
        mergeGroupNames.Add(de)

        num = verifiche_MILANO.VerificaU_Strutture_Orizzontali_Opache_Copertura.Count
        If num > 0 Then
            For Each strut In verifiche_MILANO.VerificaU_Strutture_Orizzontali_Opache_Copertura
                ds.Tables("Strutture_copertura_U").Rows.Add(strut.Descrizione, strut.Ucorretta_str, strut.Ulimite_str, strut.Verifica)
            Next

        Else
            ds.Tables("Strutture_copertura_U").Rows.Add("Verifica non richiesta", "-", "-", "-")
        End If
        doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)


        'Partizioni Interne - Valori U e verifica
        ds = New DataSet
        ds.Tables.Add("Partizioni_interne")
        ds.Tables("Partizioni_interne").Columns.Add("Strutture_U", GetType(String))
        ds.Tables("Partizioni_interne").Columns.Add("Valore_U_primo", GetType(String))
        ds.Tables("Partizioni_interne").Columns.Add("Limite_TRAS", GetType(String))
        ds.Tables("Partizioni_interne").Columns.Add("Verificato_U", GetType(String))

        'aggiungo la/le UI
        mergeGroupNames.Clear()
        de = New DictionaryEntry("Partizioni_interne", String.Empty)
        mergeGroupNames.Add(de)

        num = verifiche_MILANO.VerificaU_Partizioni_Interne.Count
        If num > 0 Then
            For Each strut In verifiche_MILANO.VerificaU_Partizioni_Interne
                ds.Tables("Partizioni_interne").Rows.Add(strut.Descrizione, strut.Ucorretta_str, strut.Ulimite_str, strut.Verifica)
            Next

        Else
            ds.Tables("Partizioni_interne").Rows.Add("Verifica non richiesta", "-", "-", "-")
        End If
        doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)


        'Strutture contro terreno - Valori U e verifica
        ds = New DataSet
        ds.Tables.Add("Verso_terreno")
        ds.Tables("Verso_terreno").Columns.Add("Strutture_U", GetType(String))
        ds.Tables("Verso_terreno").Columns.Add("Valore_U_primo", GetType(String))
        ds.Tables("Verso_terreno").Columns.Add("Limite_TRAS", GetType(String))
        ds.Tables("Verso_terreno").Columns.Add("Verificato_U", GetType(String))

        'aggiungo la/le UI
        mergeGroupNames.Clear()
        de = New DictionaryEntry("Verso_terreno", String.Empty)
        mergeGroupNames.Add(de)

        num = verifiche_MILANO.VerificaU_StruttureVersoTerreno.Count
        If num > 0 Then
            For Each strut In verifiche_MILANO.VerificaU_StruttureVersoTerreno
                ds.Tables("Verso_terreno").Rows.Add(strut.Descrizione, strut.Ucorretta_str, strut.Ulimite_str, strut.Verifica)
            Next

        Else
            ds.Tables("Verso_terreno").Rows.Add("Verifica non richiesta", "-", "-", "-")
        End If
        doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)

        'Serramenti - Valori U e verifica
        ds = New DataSet
        ds.Tables.Add("Serramenti")
        ds.Tables("Serramenti").Columns.Add("Strutture_U", GetType(String))
        ds.Tables("Serramenti").Columns.Add("Valore_U", GetType(String))
        ds.Tables("Serramenti").Columns.Add("Limite_TRAS", GetType(String))
        ds.Tables("Serramenti").Columns.Add("Verificato_U", GetType(String))

        'aggiungo la/le UI
        mergeGroupNames.Clear()
        de = New DictionaryEntry("Serramenti", String.Empty)
        mergeGroupNames.Add(de)

        num = verifiche_MILANO.VerificaU_Serramenti.Count
        If num > 0 Then
            For Each ser In verifiche_MILANO.VerificaU_Serramenti
                ' Windows use U_str instead of Ucorretta_str, and their column is Valore_U rather
                ' than Valore_U_primo, matching a different merge field in this group.
                ds.Tables("Serramenti").Rows.Add(ser.Descrizione, ser.U_str, ser.Ulimite_str, ser.Verifica)
            Next

        Else
            ds.Tables("Serramenti").Rows.Add("Verifica non richiesta", "-", "-", "-")
        End If
        doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)

        'Struttura U
        'aggiungo la/le UI
        ds = New DataSet
        ds.Tables.Add("Trasmittanza")
        ds.Tables("Trasmittanza").Columns.Add("nullo", GetType(String))

        mergeGroupNames.Clear()
        de = New DictionaryEntry("Trasmittanza", String.Empty)
        mergeGroupNames.Add(de)

        ' A single row with one placeholder column runs the Trasmittanza group exactly once, so
        ' its template content is kept instead of being removed as an empty group.
        ds.Tables("Trasmittanza").Rows.Add("")
        doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''''' CENED ''''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''

        If progettoCorrente.IsCalcolatoMotoreCENED2() Then
            'riempio gli APE
            Dim cl20 As New CENED20.clSalvataggio_LogCENED(guidUI)
            ' cl20 loads the CENED2 log for this unit. On failure the document is closed and the
            ' output file deleted before returning False, so Esporta lists the document among
            ' those not exported.
            If Not cl20.Carica() Then
                'chiudo il doc e non provo neanche ad esportare
                doc.Close()
                File.Delete(fileDest)
                Return False
            End If

            'Superfici
            ds = New DataSet
            ds.Tables.Add("Superfici")
            ds.Tables("Superfici").Columns.Add("sup_utile", GetType(String))
            ds.Tables("Superfici").Columns.Add("sup_residenziale", GetType(String))
            ds.Tables("Superfici").Columns.Add("sup_noresidenziale", GetType(String))
            ds.Tables("Superfici").Columns.Add("note", GetType(String))

            'aggiungo la/le UI
            mergeGroupNames.Clear()
            de = New DictionaryEntry("Superfici", String.Empty)
            mergeGroupNames.Add(de)

            'Prima riga (per il momento una sola)
            ds.Tables("Superfici").Rows.Add(cl20.IndiciAPEEdificioRiferimento.SuperficieUtile.ToString("N2"), cl20.IndiciAPEEdificioRiferimento.SuperficieUtileRes.ToString("N2"), cl20.IndiciAPEEdificioRiferimento.SuperficieUtileNonRes.ToString("N2"), "")
            doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)

            'vettori (solo se UI)
            ds = New DataSet
            ds.Tables.Add("vettori")
            ds.Tables("vettori").Columns.Add("vettori", GetType(String))
            ds.Tables("vettori").Columns.Add("progetto", GetType(String))
            ds.Tables("vettori").Columns.Add("riferimento", GetType(String))

            'aggiungo la/le UI
            mergeGroupNames.Clear()
            de = New DictionaryEntry("vettori", String.Empty)
            mergeGroupNames.Add(de)

            'se di riatturazione o demolziione LE9, allora mostro anche il riferimento
            If progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NUOVA_COSTRUZIONE Then
                ' For any intervention other than NUOVA_COSTRUZIONE, each of the eight
                ' energy-carrier rows shows both the project total and the reference-building
                ' total. For new construction the reference column is left empty. All values are
                ' formatted with two decimals.
                ds.Tables("vettori").Rows.Add("Gas naturale:", cl20.CalcoloEnergiaPrimaria.Gas_naturale.EnergiaTotale.ToString("N2"), cl20.ImpiantoEdificioRiferimento.Gas_naturale.EnergiaTotale.ToString("N2"))
                ds.Tables("vettori").Rows.Add("GPL:", cl20.CalcoloEnergiaPrimaria.GPL.EnergiaTotale.ToString("N2"), cl20.ImpiantoEdificioRiferimento.GPL.EnergiaTotale.ToString("N2"))
                ds.Tables("vettori").Rows.Add("Gasolio:", cl20.CalcoloEnergiaPrimaria.Gasolio.EnergiaTotale.ToString("N2"), cl20.ImpiantoEdificioRiferimento.Gasolio.EnergiaTotale.ToString("N2"))
                ds.Tables("vettori").Rows.Add("Energia elettrica:", cl20.CalcoloEnergiaPrimaria.Energia_elettrica.EnergiaTotale.ToString("N2"), cl20.ImpiantoEdificioRiferimento.Energia_elettrica.EnergiaTotale.ToString("N2"))
                ds.Tables("vettori").Rows.Add("Teleriscaldamento:", cl20.CalcoloEnergiaPrimaria.Teleriscaldamento.EnergiaTotale.ToString("N2"), cl20.ImpiantoEdificioRiferimento.Teleriscaldamento.EnergiaTotale.ToString("N2"))
                ds.Tables("vettori").Rows.Add("Teleraffrescamento:", cl20.CalcoloEnergiaPrimaria.Teleraffrescamento.EnergiaTotale.ToString("N2"), cl20.ImpiantoEdificioRiferimento.Teleraffrescamento.EnergiaTotale.ToString("N2"))
                ds.Tables("vettori").Rows.Add("Biomasse solide:", cl20.CalcoloEnergiaPrimaria.Biomasse_solide.EnergiaTotale.ToString("N2"), cl20.ImpiantoEdificioRiferimento.Biomasse_solide.EnergiaTotale.ToString("N2"))
                ds.Tables("vettori").Rows.Add("Biomasse liquide e gassose:", cl20.CalcoloEnergiaPrimaria.Biomasse_liquide_e_gassose.EnergiaTotale.ToString("N2"), cl20.ImpiantoEdificioRiferimento.Biomasse_liquide_e_gassose.EnergiaTotale.ToString("N2"))
            Else
                'altrimenti vuoto perchè il riferimento è il progetto stesso!
                ds.Tables("vettori").Rows.Add("Gas naturale:", cl20.CalcoloEnergiaPrimaria.Gas_naturale.EnergiaTotale.ToString("N2"), "")
                ds.Tables("vettori").Rows.Add("GPL:", cl20.CalcoloEnergiaPrimaria.GPL.EnergiaTotale.ToString("N2"), "")
                ds.Tables("vettori").Rows.Add("Gasolio:", cl20.CalcoloEnergiaPrimaria.Gasolio.EnergiaTotale.ToString("N2"), "")
                ds.Tables("vettori").Rows.Add("Energia elettrica:", cl20.CalcoloEnergiaPrimaria.Energia_elettrica.EnergiaTotale.ToString("N2"), "")
                ds.Tables("vettori").Rows.Add("Teleriscaldamento:", cl20.CalcoloEnergiaPrimaria.Teleriscaldamento.EnergiaTotale.ToString("N2"), "")
                ds.Tables("vettori").Rows.Add("Teleraffrescamento:", cl20.CalcoloEnergiaPrimaria.Teleraffrescamento.EnergiaTotale.ToString("N2"), "")
                ds.Tables("vettori").Rows.Add("Biomasse solide:", cl20.CalcoloEnergiaPrimaria.Biomasse_solide.EnergiaTotale.ToString("N2"), "")
                ds.Tables("vettori").Rows.Add("Biomasse liquide e gassose:", cl20.CalcoloEnergiaPrimaria.Biomasse_liquide_e_gassose.EnergiaTotale.ToString("N2"), "")
            End If
            doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)

            'Analisi emissioni
            ds = New DataSet
            ds.Tables.Add("emissioni")
            ds.Tables("emissioni").Columns.Add("emissioni", GetType(String))
            ds.Tables("emissioni").Columns.Add("kg_mq_anno", GetType(String))
            ds.Tables("emissioni").Columns.Add("kg_anno", GetType(String))

            'aggiungo la/le UI
            mergeGroupNames.Clear()
            de = New DictionaryEntry("emissioni", String.Empty)
            mergeGroupNames.Add(de)


            ' Specific emissions divide the annual CO2 by the useful area of the reference
            ' indices, so 1200 over 100 gives 12.00. Single division by a zero area yields
            ' infinity or NaN instead of raising an error.
            Dim pianoCO2 As Single = cl20.CalcoloEnergiaPrimaria.CO2
            'mostro edificio di progetto
            'unica riga (un solo progetto)
            If progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NUOVA_COSTRUZIONE Then
                ds.Tables("emissioni").Rows.Add("Emissioni di CO2eq edificio di progetto:", (pianoCO2 / cl20.IndiciAPEEdificioRiferimento.SuperficieUtile).ToString("N2"), pianoCO2.ToString("N2"))
            Else
                'caso ristrutturazione vedo il rif.
                ds.Tables("emissioni").Rows.Add("Emissioni specifiche di CO2eq edificio di progetto:", (pianoCO2 / cl20.IndiciAPEEdificioRiferimento.SuperficieUtile).ToString("N2"), pianoCO2.ToString("N2"))
                Dim pianoCO2Rif As Single = cl20.ImpiantoEdificioRiferimento.CO2
                ds.Tables("emissioni").Rows.Add("Emissioni di CO2 edificio di riferimento:", (pianoCO2Rif / cl20.IndiciAPEEdificioRiferimento.SuperficieUtile).ToString("N2"), pianoCO2Rif.ToString("N2"))
                ' The reduction is reference minus project, so it is positive when the project
                ' emits less. Reference 1500 and project 1200 give 300, or 3.00 over an area of
                ' 100. Renovations get three rows, new construction one.
                Dim riduzione As Single = pianoCO2Rif - pianoCO2
                ds.Tables("emissioni").Rows.Add("Riduzione delle emissioni rispetto all'edificio di riferimento :", (riduzione / cl20.IndiciAPEEdificioRiferimento.SuperficieUtile).ToString("N2"), riduzione.ToString("N2"))
            End If
            doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)
        Else
            ' Without the CENED2 calculation the same groups are still filled so the template
            ' merges fully, with "-" marking values that were not computed.
            Dim notElab As String = "-"
            'Superfici
            ds = New DataSet
            ds.Tables.Add("Superfici")
            ds.Tables("Superfici").Columns.Add("sup_utile", GetType(String))
            ds.Tables("Superfici").Columns.Add("sup_residenziale", GetType(String))
            ds.Tables("Superfici").Columns.Add("sup_noresidenziale", GetType(String))
            ds.Tables("Superfici").Columns.Add("note", GetType(String))

            mergeGroupNames.Clear()
            de = New DictionaryEntry("Superfici", String.Empty)
            mergeGroupNames.Add(de)

            Dim ris As Double = 0

            For index = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                Dim ui As Archivi.Edificio.UnitàImmobiliare = ClGlobal.edificio.UnitàImmobiliari(index)

                ' The useful area is summed over all units for the whole building, or taken from
                ' the one matching unit otherwise. Units of 80 and 70 give 150.00 for the whole
                ' building and 80.00 for the first unit alone.
                If isCondominio OrElse ui.GUID = guidUI Then
                    ris += ui.SUtile(progettoCorrente)
                End If
                ui = Nothing
            Next

            'Prima riga (per il momento una sola)
            ds.Tables("Superfici").Rows.Add(ris.ToString("N2"), notElab, notElab, "NOTA: il dettaglio del calcolo delle successive tabelle è disponibile solamente eseguendo il calcolo con il motore regionale CENED+2")

            doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)

            'vettori (solo se UI)
            ds = New DataSet
            ds.Tables.Add("vettori")
            ds.Tables("vettori").Columns.Add("vettori", GetType(String))
            ds.Tables("vettori").Columns.Add("progetto", GetType(String))
            ds.Tables("vettori").Columns.Add("riferimento", GetType(String))

            mergeGroupNames.Clear()
            de = New DictionaryEntry("vettori", String.Empty)
            mergeGroupNames.Add(de)

            ds.Tables("vettori").Rows.Add(notElab, String.Empty, String.Empty)
            doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)

            'Analisi emissioni
            ds = New DataSet
            ds.Tables.Add("emissioni")
            ds.Tables("emissioni").Columns.Add("emissioni", GetType(String))
            ds.Tables("emissioni").Columns.Add("kg_mq_anno", GetType(String))
            ds.Tables("emissioni").Columns.Add("kg_anno", GetType(String))

            'aggiungo la/le UI
            mergeGroupNames.Clear()
            de = New DictionaryEntry("emissioni", String.Empty)
            mergeGroupNames.Add(de)

            ds.Tables("emissioni").Rows.Add(notElab, String.Empty, String.Empty)
            doc.MailMerge.ExecuteNestedGroup(ds, mergeGroupNames)
        End If

        ' Saves the merged result over the same path the template was copied to.
        doc.Save(fileDest)
        doc.Close()

        Return False

    End Function

#End Region

    ''' <summary>
    ''' The tree is built once the form is shown rather than in the constructor, after ListaDoc and
    ''' the node styles exist.
    ''' </summary>
    Protected Overrides Sub OnShown(e As System.EventArgs)
        MyBase.OnShown(e)

        MostraCartelle()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As System.EventArgs) Handles Cancel_Button.Click
        ' Chiudo
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' The form closes with OK only when Esporta returns True; otherwise it stays open so the user
    ''' can change the selection or the folder.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        If Esporta() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Enum E_COLONNA
        Necessario = 1
        Esporta = 2
        Doc = 3
        Data = 4
        Stampa = 5
        Apri = 6
        Tipo = 7
    End Enum

End Class
