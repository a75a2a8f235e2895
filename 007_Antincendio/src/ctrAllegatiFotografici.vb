' Provides a window for managing photo attachments grouped by category, with a tree on the left
' and a ctrFoto editor on the right. Top-level tree nodes are categories: their Tag is Nothing and
' their Name is "C_" plus the category text. Child nodes carry an AllegatoFotografico in Tag.
' Every toolbar action, tree action and selection change first goes through CambiaSelezione, which
' validates and saves pending editor changes or blocks the action. Saving rebuilds the collection
' from the tree's visual order and check states, then writes it to the database. Printing merges a
' cover page and per-category documents into one Word file, which can become a relazione
' attachment or be moved to the temp attachments folder on save.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti
Imports LOGICAL_Archivio.Base
Imports LOGICAL_Strumenti.Renderer
Imports System.ComponentModel
Imports LOGICAL_ControlliBase.Helper.HelperStampe
Imports LOGICAL_ControlliBase.Helper.LogicalMessageBox
Imports System.Drawing
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_ControlliBase.Classi
Imports DevComponents.AdvTree

Public Class ctrAllegatiFotografici
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

#Region "Inizializzazione controlli"
    ''' <summary>
    ''' Opens the control in a form and returns the dialog result; the Using block disposes the
    ''' control once the dialog closes.
    ''' </summary>
    Public Shared Function MostraInForm(Optional ByVal forzaStampa As Boolean = False) As System.Windows.Forms.DialogResult
        On Error Resume Next

        Using f As New ctrAllegatiFotografici()
            ' Set before showing, so ReLoad can already hide the print button when printing is
            ' tied to saving.
            f.StampaSuSalvataggio = forzaStampa
            Return LogicalUserControl.MostraInForm(f, "Allegati fotografici", False)
        End Using
    End Function
#End Region

    ''' <summary>
    ''' Holds the attachments as loaded from the database; RegistraAllegati rebuilds it from the
    ''' tree, and StampaAllegati relies on that rebuilt order.
    ''' </summary>
    Private allegati As AllegatiFotograficiCollection

#Region "Proprietà nuove"
    Public Sub New()
        InitializeComponent()
        Size = New Size(700, 450)
        MinimumSize = New Size(600, 300)
    End Sub
    ''' <summary>
    ''' Editor for the selected attachment; WithEvents lets its PerformOk event trigger a save.
    ''' </summary>
    Private WithEvents ctrAllegato As ctrFoto
#End Region

#Region "Operazioni iniziali"
    <Browsable(False), DefaultValue(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property StampaSuSalvataggio As Boolean = False
    ''' <summary>
    ''' Builds the toolbar, configures the tree and places the editor in the right panel. It also
    ''' creates the collection that ReLoad later fills.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        ToolStrip.AddBottone(LOGICAL_ControlliBase.Controlli.LogicalToolStrip.Bottone.NUOVO)
        ToolStrip.BottoneItem(LOGICAL_ControlliBase.Controlli.LogicalToolStrip.Bottone.NUOVO).ToolTipText = "Aggiunge un nuovo allegato fotografico"
        ToolStrip.BottoneItem(LOGICAL_ControlliBase.Controlli.LogicalToolStrip.Bottone.NUOVO).DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStrip.AddBottoneCustom("btnDuplica", LOGICAL_Strumenti.clGlobal.Immagini.Menu_DUPLICA(Dimensioni.Piccola), String.Empty, "Duplica l'allegato selezionato")
        ToolStrip.AddBottone(LOGICAL_ControlliBase.Controlli.LogicalToolStrip.Bottone.E_Cancella)
        ToolStrip.BottoneItem(LOGICAL_ControlliBase.Controlli.LogicalToolStrip.Bottone.E_Cancella).ToolTipText = "Elimina l'allegato selezionato"
        ToolStrip.BottoneItem(LOGICAL_ControlliBase.Controlli.LogicalToolStrip.Bottone.E_Cancella).DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStrip.AddBottoneCustom("btnSalva", LOGICAL_Strumenti.clGlobal.Immagini.Menu_SALVA(Dimensioni.Piccola), String.Empty, "Salva le modifiche all'allegato selezionato")

        ToolStrip.AddBottone(LOGICAL_ControlliBase.Controlli.LogicalToolStrip.Bottone.Modifica)
        ToolStrip.BottoneItem(LOGICAL_ControlliBase.Controlli.LogicalToolStrip.Bottone.Modifica).Text = "Categoria"
        ToolStrip.BottoneItem(LOGICAL_ControlliBase.Controlli.LogicalToolStrip.Bottone.Modifica).ToolTipText = "Modifica la categoria selezionata"

        ToolStrip.AddSeparatore()
        ToolStrip.AddBottoneCustom("btnSU", My.Resources.Resources.sposta_su_16, String.Empty, "Sposta in su l'allegato selezionato")
        ToolStrip.AddBottoneCustom("btnGIU", My.Resources.Resources.sposta_giu_16, String.Empty, "Sposta in giù l'allegato selezionato")

        ToolStrip.AddSeparatore()
        ToolStrip.AddBottoneCustom("btnSel", Nothing, "Seleziona tutto", "Segna tutti gli allegati come 'da stampare'")
        ToolStrip.AddBottoneCustom("btnDeSel", Nothing, "Deseleziona tutto", "Segna tutti gli allegati come 'da non stampare'")
        ToolStrip.AddBottoneCustom("btnStampa", My.Resources.Resources.PrintHS, String.Empty, "Stampa una relazione con gli allegati fotografici selezionati")

        trvAllegati.New_Load()
        trvAllegati.ToolStripVisible = False
        trvAllegati.RicercaVisible = False
        trvAllegati.CancElimina = True
        trvAllegati.InsNuovo = True
        trvAllegati.ModalitàCheckBox = LOGICAL_ControlliBase.Controlli.LogicalTreeView.TIPO_CHECK.Normale
        ' The editor stays disabled until an attachment node is selected (see MostraAllegato).
        splitterMAIN.Panel2.Enabled = False
        ctrAllegato = New ctrFoto()
        ctrAllegato.Dock = DockStyle.Fill
        splitterMAIN.Panel2.Controls.Add(ctrAllegato)
        splitterMAIN.SplitterDistance = 250
        allegati = New AllegatiFotograficiCollection
    End Sub
    ''' <summary>
    ''' Reloads attachments from the database and rebuilds the tree. The print button is hidden when
    ''' StampaSuSalvataggio is set, because the document is then produced by Registra.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        ToolStrip.DizionarioItem("btnStampa").Visible = Not StampaSuSalvataggio
        allegati.ReadFromDB()
        MostraAllegati()
    End Sub
    ''' <summary>
    ''' Form-level validation succeeds only if pending editor changes on the current attachment are
    ''' valid and get saved.
    ''' </summary>
    Public Overrides Function Controlla() As Boolean
        Return CambiaSelezione(trvAllegati.SelectedNode)
    End Function
    ''' <summary>
    ''' Attachments are written after the base save. When StampaSuSalvataggio is set, the document
    ''' is regenerated from the just-saved collection.
    ''' </summary>
    Public Overrides Sub Registra()
        MyBase.Registra()
        RegistraAllegati()
        If StampaSuSalvataggio Then StampaForzato()
    End Sub
#End Region

#Region "Gestione allegati"
    ''' <summary>
    ''' Appends each attachment under its category node, creating that node on first use, so
    ''' categories appear in the order they first occur in the collection. Errors are logged, and
    ''' EndUpdate still runs because it sits after the Try block.
    ''' </summary>
    Private Sub MostraAllegati()
        trvAllegati.BeginUpdate()

        Try
            For Each a As AllegatoFotografico In allegati
                Dim nodoCat As Node = CreaNodoCategoria(a)
                nodoCat.Nodes.Add(CreaNodoAllegato(a))
            Next
        Catch ex As Exception

            LogWriter.Log.WriteException(ex)

        End Try
        trvAllegati.EndUpdate()
        trvAllegati.ExpandAll()
    End Sub
    ''' <summary>
    ''' Adds an unsaved attachment to the tree only; it reaches the collection and the database at
    ''' the next RegistraAllegati. Its category is "Nuova categoria" with no selection, the selected
    ''' category node's text, or the parent category of a selected attachment.
    ''' </summary>
    Private Sub NuovoAllegato()
        On Error Resume Next

        Dim a As New AllegatoFotografico
        a.Nome = "Nuovo allegato fotografico"
        If trvAllegati.SelectedNode Is Nothing Then
            a.Categoria = "Nuova categoria"
        Else
            If trvAllegati.SelectedNode.Tag Is Nothing Then
                a.Categoria = trvAllegati.SelectedNode.Text
            Else
                a.Categoria = trvAllegati.SelectedNode.Parent.Text
            End If
        End If

        Dim nodoCat As Node = CreaNodoCategoria(a)
        Dim nodoAll As Node = CreaNodoAllegato(a)
        nodoCat.Nodes.Add(nodoAll)
        nodoCat.Expand()
        ' Selecting the new node makes SelectedNodeChanged load it into the editor.
        trvAllegati.Albero.SelectedNode = nodoAll
        nodoAll.EnsureVisible()

    End Sub
    ''' <summary>
    ''' For a category node, clones every child into one category named "Copia di " plus the
    ''' original name, reusing that node if it already exists. For an attachment node, clones only
    ''' that item into the same category with "Copia di " prefixed to its name.
    ''' </summary>
    Private Sub DuplicaAllegato()
        On Error Resume Next

        Dim s As Node = trvAllegati.SelectedNode

        If s Is Nothing Then
            LogicalMessageBox.Show_Warning_SelezionaElemento()
        Else
            If s.Tag Is Nothing Then
                Dim nodoCat As Node = Nothing
                For Each nodoAll As Node In s.Nodes
                    Dim allS As AllegatoFotografico = nodoAll.Tag
                    Dim allN As AllegatoFotografico = allS.Clone
                    allN.Duplica()
                    allN.Categoria = "Copia di " & allN.Categoria
                    If nodoCat Is Nothing Then nodoCat = CreaNodoCategoria(allN)
                    nodoCat.Nodes.Add(CreaNodoAllegato(allN))
                Next
                nodoCat.Expand()
                trvAllegati.Albero.SelectedNode = nodoCat
                nodoCat.EnsureVisible()

            Else
                Dim as1 As AllegatoFotografico = s.Tag
                Dim as2 As AllegatoFotografico = as1.Clone
                as2.Duplica()
                as2.Nome = "Copia di " & as2.Nome

                Dim q As Node = CreaNodoAllegato(as2)
                s.Parent.Nodes.Add(q)
                trvAllegati.Albero.SelectedNode = q
                q.EnsureVisible()

            End If
        End If

    End Sub
    ''' <summary>
    ''' A category deletion removes all its records in the database by category text, right after
    ''' confirmation. A single attachment is deleted from the database only if it has a positive ID;
    ''' unsaved items just leave the tree.
    ''' </summary>
    Private Sub EliminaAllegato()
        On Error Resume Next

        Dim s As Node = trvAllegati.SelectedNode

        If s Is Nothing Then
            LogicalMessageBox.Show_Warning_SelezionaElemento()
        Else
            If s.Tag Is Nothing Then
                If LogicalMessageBox.Show_Domanda($"Vuoi eliminare tutti gli allegati della categoria '{s.Text}'?") = System.Windows.Forms.DialogResult.Yes Then
                    AllegatiFotograficiCollection.DeleteFromDB(clArchivioAntincendio.ConnectionRelazione, True, s.Text)
                    s.Remove()
                End If
            Else
                If LogicalMessageBox.Show_Domanda_EliminaSelezionato Then
                    Dim f As AllegatoFotografico = s.Tag
                    If f.ID > 0 Then f.Delete()
                    ' When the removed attachment is the last child, its category node goes too,
                    ' so the tree never keeps an empty category.
                    If s.Parent.Nodes.Count = 1 Then
                        s.Parent.Remove()
                        trvAllegati.Albero.SelectedNode = Nothing
                    Else
                        ' The parent is selected before removal so the selection never points at a
                        ' detached node.
                        trvAllegati.Albero.SelectedNode = s.Parent
                        s.Remove()
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Renames the category of the selected node, or of the selected attachment's parent. An empty
    ''' InputBox result (including Cancel) or an unchanged name does nothing.
    ''' </summary>
    Private Sub ModificaCategoria()
        On Error Resume Next

        Dim n As Node = trvAllegati.SelectedNode
        If n Is Nothing Then
            LogicalMessageBox.Show_Warning_SelezionaElemento()
            Exit Sub
        ElseIf n.Tag IsNot Nothing Then
            n = n.Parent
        End If

        Dim nuovaCat = InputBox("Inserisci il nuovo nome da utilizzare per la categoria", "CATEGORIA ALLEGATI", n.Text, -1, -1)
        If String.IsNullOrEmpty(nuovaCat) Then Exit Sub
        If nuovaCat = n.Text Then Exit Sub


        ' Tag is Object, so Categoria is set through late binding on each child's attachment.
        For Each r As Node In n.Nodes
            r.Tag.Categoria = nuovaCat
        Next
        ' If a category with the new name already exists, the children are deep-copied into it and
        ' the old node is removed (a merge). Otherwise the node's text and lookup key are renamed
        ' in place.
        Dim nodoCat As Node = Me(nuovaCat)
        If nodoCat Is Nothing Then
            n.Text = nuovaCat
            n.Name = "C_" + nuovaCat

            If Not ctrAllegato.Categorie.Contains(nuovaCat) Then ctrAllegato.Categorie.Add(nuovaCat)

        Else
            For Each r As Node In n.Nodes
                nodoCat.Nodes.Add(r.DeepCopy)
            Next
            n.Remove()
        End If

        ' Reloads the editor so it shows the new category of the selected attachment.
        If trvAllegati.SelectedNode.Tag IsNot Nothing Then
            With trvAllegati.SelectedNode
                MostraAllegato(.Tag)
            End With
        End If
    End Sub
    ''' <summary>
    ''' A Nothing argument (a category node) disables the editor panel; an attachment enables it and
    ''' loads it into ctrFoto.
    ''' </summary>
    Private Sub MostraAllegato(ByRef a As AllegatoFotografico)
        On Error Resume Next

        splitterMAIN.Panel2.Enabled = (a IsNot Nothing)
        ctrAllegato.New_Load(a)
    End Sub
    ''' <summary>
    ''' Rebuilds the collection in tree order. Ordine is the running index and Stampa comes from the
    ''' node checkbox; for example, A(a1,a2), B(b1) gives Ordine 0, 1, 2. Each category's items stay
    ''' contiguous, which StampaAllegati depends on.
    ''' </summary>
    Private Sub RegistraAllegati()
        On Error Resume Next
        allegati.Clear()
        For Each p As Node In trvAllegati.Nodes
            For Each s As Node In p.Nodes
                Dim a As AllegatoFotografico = s.Tag
                a.Stampa = s.Checked
                a.Ordine = allegati.Count
                allegati.Add(a)
            Next
        Next
        ' Error trapping is turned off before the database write, so a failure there propagates to
        ' the caller; Stampa detects it through Err.Number.
        On Error GoTo 0
        allegati.WriteOnDB(Nothing)
    End Sub
    ''' <summary>
    ''' Moves the selected node up among its siblings; the new position is persisted as Ordine at
    ''' the next RegistraAllegati.
    ''' </summary>
    Private Sub SpostaSU()
        On Error Resume Next

        Dim z As Node = trvAllegati.SelectedNode
        If z Is Nothing Then
            LogicalMessageBox.Show_Warning_SelezionaElemento()
        Else
            trvAllegati.MoveUp(z)
        End If

    End Sub
    Private Sub SpostaGIU()
        On Error Resume Next

        Dim z As Node = trvAllegati.SelectedNode
        If z Is Nothing Then
            LogicalMessageBox.Show_Warning_SelezionaElemento()
        Else
            trvAllegati.MoveDown(z)
        End If

    End Sub

    ''' <summary>
    ''' Default property, so Me(name) finds a category node by its "C_" key. The search covers
    ''' top-level nodes only (False) and returns Nothing when no match is found.
    ''' </summary>
    Friend Default ReadOnly Property NodoCategoria(ByVal categoria As String) As Node
        Get
            If trvAllegati.Nodes.Count > 0 Then
                Dim n() As Node = trvAllegati.Nodes.Find("C_" + categoria, False)
                If n.Count > 0 Then
                    NodoCategoria = n(0)
                    Exit Property
                End If
            End If
            NodoCategoria = Nothing
        End Get
    End Property
    ''' <summary>
    ''' Returns the existing node for the attachment's category or creates and appends a new
    ''' top-level one. Any new category name is also registered in the editor's Categorie list.
    ''' </summary>
    Private Function CreaNodoCategoria(ByVal categoria As AllegatoFotografico) As Node
        Dim nodoCat As Node = Me(categoria.Categoria)
        If nodoCat IsNot Nothing Then Return nodoCat

        If Not ctrAllegato.Categorie.Contains(categoria.Categoria) Then ctrAllegato.Categorie.Add(categoria.Categoria)

        nodoCat = New Node
        nodoCat.Name = "C_" + categoria.Categoria
        nodoCat.Text = categoria.Categoria
        nodoCat.CheckBoxVisible = True
        trvAllegati.Nodes.Add(nodoCat)
        Return nodoCat
    End Function
    ''' <summary>
    ''' The node key is the attachment ID, and the checkbox mirrors the Stampa flag.
    ''' </summary>
    Private Function CreaNodoAllegato(ByVal allegato As AllegatoFotografico) As Node
        Dim nodoAll As New Node
        nodoAll.Name = allegato.ID
        nodoAll.Text = allegato.Nome
        nodoAll.CheckBoxVisible = True
        nodoAll.Checked = allegato.Stampa
        nodoAll.Tag = allegato
        Return nodoAll
    End Function
    ''' <summary>
    ''' Returns True (allow) when no attachment is selected. Otherwise, if the editor has changes,
    ''' it validates them: valid changes are saved and the node is refreshed, while invalid ones
    ''' return False, which cancels the selection change or action.
    ''' </summary>
    Private Function CambiaSelezione(ByVal n As DevComponents.AdvTree.Node) As Boolean
        If n Is Nothing Then Return True
        If n.Tag Is Nothing Then Return True
        If n.Parent Is Nothing Then Return True

        If ctrAllegato.HaModifiche Then
            If ctrAllegato.Controlla Then
                ctrAllegato.Registra()
                AggiornaNodo(n)
            Else
                Return False
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Updates the node after an editor save. If the category is unchanged, only the text is
    ''' refreshed. Otherwise the node moves to the new category, and the old category is removed
    ''' when this was its only child.
    ''' </summary>
    Private Sub AggiornaNodo(ByVal n As DevComponents.AdvTree.Node)
        On Error Resume Next
        If n Is Nothing Then Exit Sub
        If n.Tag Is Nothing Then Exit Sub

        Dim a As AllegatoFotografico = n.Tag
        If a.Categoria = n.Parent.Text Then
            n.Text = a.Nome
        Else
            If n.Parent.Nodes.Count = 1 Then
                n.Parent.Remove()
            Else
                n.Remove()
            End If
            Dim nodoCat As Node = CreaNodoCategoria(a)
            Dim nodoAll As Node = CreaNodoAllegato(a)
            nodoCat.Nodes.Add(nodoAll)
            nodoCat.Expand()
            trvAllegati.Albero.SelectedNode = nodoAll
            nodoAll.EnsureVisible()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Requires at least one checked node, then saves first so the collection matches the tree
    ''' before generating the document. A save failure is logged and stops printing.
    ''' </summary>
    Private Sub Stampa()
        On Error Resume Next

        If trvAllegati.CheckedNodes.Count = 0 Then
            LogicalMessageBox.Show_Warning_SelezionaElemento()
            Exit Sub
        End If

        Err.Clear()
        RegistraAllegati()
        If Err.Number <> 0 Then
            LogWriter.Log.WriteException(Err.GetException())
            Exit Sub
        End If

        ' Offers to add the document to the relazione only if a file was actually produced.
        Dim a As String = StampaAllegati()
        If Not String.IsNullOrEmpty(a) AndAlso IO.File.Exists(a) Then
            If LogicalMessageBox.Show_Domanda("Vuoi aggiungere l'allegato alla relazione?") = System.Windows.Forms.DialogResult.Yes Then
                AggiungiAdAllegati(a)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs on save. It first deletes any previous output, so unchecking every node leaves no file.
    ''' Otherwise it generates the document and moves it to the fixed name in the temp attachments
    ''' folder.
    ''' </summary>
    Private Sub StampaForzato()
        On Error Resume Next

        Dim p As String = IO.Path.Combine(Programma.Folder_Temp_Allegati(clGlobal.folderTemp), "Allegato fotografico.doc")

        If IO.File.Exists(p) Then IO.File.Delete(p)

        If trvAllegati.CheckedNodes.Count = 0 Then
            Exit Sub
        End If

        Dim a As String = StampaAllegati()
        If Not String.IsNullOrEmpty(a) AndAlso IO.File.Exists(a) Then
            IO.File.Move(a, p)
        End If

    End Sub

    ''' <summary>
    ''' Builds the cover from its template, then calls CompilaAllegatoFotografico_Categoria once per
    ''' category change in the collection, numbering categories from 1. For example, [a1(A), a2(A),
    ''' b1(B)] yields A as 1 and B as 2. It then merges all collected files, opens the result and
    ''' deletes the intermediate files.
    ''' </summary>
    Private Function StampaAllegati() As String
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        Dim preparazione As New List(Of String)()
        Dim c As New clStampaCopertina("Template_Elaborato_Fotografico_Copertina.docx")
        c.Stampa()
        ' The cover is included only if its file was created.
        If IO.File.Exists(c.nomeFileFinale) Then
            preparazione.Add(c.nomeFileFinale)
        End If

        Dim categoria As String = String.Empty
        Dim numeroCat As Integer = 1
        For Each a As AllegatoFotografico In allegati
            If categoria <> a.Categoria Then
                categoria = a.Categoria
                LoggerAntincendio.CompilaAllegatoFotografico_Categoria(a.Categoria, numeroCat, preparazione)
                numeroCat += 1
            End If
        Next

        Dim nomeFinale As String = IO.Path.Combine(clGlobal.folderTemp, "allegato_fotografico.doc")

        Using p As Syncfusion.DocIO.DLS.WordDocument = GestoreSyncfusion.NewWordDocument
            ' One flag per file is passed, all set to True.
            Dim numerate As New List(Of Boolean)()
            For i As Integer = 0 To preparazione.Count - 1
                numerate.Add(True)
            Next
            GestoreSyncfusion.AccodaFile(p, preparazione, numerate)
            GestoreSyncfusion.SalvaFile(p, nomeFinale)
            StampaGenerica.ApriFile(nomeFinale)
            Application.DoEvents()
        End Using

        For Each g As String In preparazione
            IO.File.Delete(g)
        Next
        Me.Cursor = Cursors.Default
        ' The path is returned even if saving failed, so callers check File.Exists.
        Return nomeFinale

    End Function
    ''' <summary>
    ''' Records a non-mandatory attachment placed after the current highest Ordine. It stores a copy
    ''' of the file under a free name, keeping only the file name in Link. It returns the new ID, or
    ''' -1 after logging an exception.
    ''' </summary>
    Private Function AggiungiAdAllegati(ByVal link As String) As Integer
        Try

            Dim a As New Allegato
            a.Nome = "Allegato fotografico del " & Today.ToShortDateString
            a.Obbligatorio = False
            a.Allegato = True
            a.Ordine = HelperAntincendio.TrovaMaxOrdineAllegati() + 1
            If IO.File.Exists(link) Then
                Dim nuovo As String = GetNomeAllegato()
                IO.File.Copy(link, nuovo)
                If IO.File.Exists(nuovo) Then
                    a.Link = IO.Path.GetFileName(nuovo)
                End If
            End If
            a.Stampa = True
            a.WriteOnDB()
            Return a.ID

        Catch ex As Exception

            LogWriter.Log.WriteException(ex)
            Return -1

        End Try
    End Function
    ''' <summary>
    ''' Starts from "Allegato fotografico.doc" and tries "(2)", "(3)" and so on; for example, if the
    ''' base name and "(2)" exist, it returns "(3)". It returns an empty string on error.
    ''' </summary>
    Private Function GetNomeAllegato() As String
        Try

            Dim nome As String = IO.Path.Combine(Programma.Folder_Temp_Allegati(clGlobal.folderTemp), "Allegato fotografico.doc")
            Dim i As Integer = 2
            Do While IO.File.Exists(nome)
                nome = IO.Path.Combine(Programma.Folder_Temp_Allegati(clGlobal.folderTemp), $"Allegato fotografico({i}).doc")
                i += 1
            Loop

            Return nome
        Catch ex As Exception

            LogWriter.Log.WriteException(ex)
            Return String.Empty

        End Try
    End Function

    Private Sub MostraClip()
        On Error Resume Next
    End Sub

#Region "Eventi controlli"
    ''' <summary>
    ''' Each handler below first runs CambiaSelezione, so invalid pending editor changes block the
    ''' requested action.
    ''' </summary>
    Private Sub trvAllegati_Elimina(ByVal sender As Object, ByVal e As System.EventArgs) Handles trvAllegati.Elimina
        If Not CambiaSelezione(trvAllegati.SelectedNode) Then Exit Sub
        EliminaAllegato()
    End Sub

    Private Sub trvAllegati_Nuovo(ByVal sender As Object, ByVal e As System.EventArgs) Handles trvAllegati.Nuovo
        If Not CambiaSelezione(trvAllegati.SelectedNode) Then Exit Sub
        NuovoAllegato()
    End Sub

    Private Sub ToolStrip_ButtonClick(Button As LogicalToolStrip.Bottone) Handles ToolStrip.ButtonClick
        If Not CambiaSelezione(trvAllegati.SelectedNode) Then Exit Sub
        Select Case Button
            Case LogicalToolStrip.Bottone.NUOVO
                NuovoAllegato()
            Case LogicalToolStrip.Bottone.Modifica
                ModificaCategoria()
            Case LogicalToolStrip.Bottone.E_Cancella
                EliminaAllegato()
        End Select
    End Sub
    Private Sub ToolStrip_CustomButtonClick(Button As String) Handles ToolStrip.CustomButtonClick
        If Not CambiaSelezione(trvAllegati.SelectedNode) Then Exit Sub
        Select Case Button
            Case "btnDuplica"
                DuplicaAllegato()
            ' Needs no code of its own: the CambiaSelezione call above already validates and saves
            ' the editor's changes.
            Case "btnSalva"
            Case "btnStampa"
                Stampa()
            Case "btnSU"
                SpostaSU()
            Case "btnGIU"
                SpostaGIU()
            Case "btnSel"
                trvAllegati.CheckAll()
            Case "btnDeSel"
                trvAllegati.DeCheckAll()
            Case "btnClip"
                MostraClip()
        End Select
    End Sub
    Private Sub trvAllegati_SelectedNodeChanging(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles trvAllegati.SelectedNodeChanging
        ' Cancels the move to another node when the current attachment's pending changes fail
        ' validation.
        If trvAllegati.SelectedNode IsNot Nothing Then e.Cancel = Not CambiaSelezione(trvAllegati.SelectedNode)
    End Sub
    ''' <summary>
    ''' Loads the newly selected node's attachment; a category node passes Nothing and disables the
    ''' editor.
    ''' </summary>
    Private Sub trvAllegati_SelectedNodeChanged(sender As Object, Nodo As DevComponents.AdvTree.Node) Handles trvAllegati.SelectedNodeChanged
        With Nodo
            MostraAllegato(.Tag)
        End With
    End Sub
    ''' <summary>
    ''' The editor's OK saves its changes through the same validate-and-save path.
    ''' </summary>
    Private Sub ctrAllegato_PerformOk(sender As Object, e As EventArgs) Handles ctrAllegato.PerformOk
        CambiaSelezione(trvAllegati.SelectedNode)
    End Sub

#End Region
End Class
