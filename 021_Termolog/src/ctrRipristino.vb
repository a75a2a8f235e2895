' A user control that lists the recovery entries of a clCollezioneRipristino in a DevComponents
' AdvTree and lets the user pick one, save it under a new name or delete it. New_Load stores the
' collection and calls mostra, which rebuilds the tree; sorting, searching, refreshing and
' deleting all redraw the tree through mostra. Each node's Tag holds the entry's PercorsoTemp, the
' key that every action uses to find the entry again. Picking copies that Tag into
' folderSelezionata and raises okCliccato, while cancelling empties it and raises annullaCliccato.
' Save-as zips the entry folder into a file the user chooses, and delete removes the folder from
' disk and the entry from the shared collection.
Imports Microsoft.Win32
Imports System.IO

Public Class ctrRipristino
    ''' <summary>
    ''' The collection the tree shows, set only in New_Load and read or changed by mostra,
    ''' EliminaCartella and ripristina, so New_Load must run before any of them.
    ''' </summary>
    Private pDatiRipristino As clCollezioneRipristino
    ''' <summary>
    ''' Holds the PercorsoTemp of the chosen entry after okCliccato or a save-as, and an empty
    ''' string after annullaCliccato; the host reads it when handling those events.
    ''' </summary>
    Public folderSelezionata As String
    Public Event okCliccato()
    Public Event annullaCliccato()


    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call initControlli()
        ' Only marks the first sort menu item as checked; it neither sets ButtonOrdinamento.Tag
        ' nor loads any data.
        ButtonItem1.Checked = True

    End Sub
    ''' <summary>
    ''' Assigns the toolbar icons and registers named styles on the tree; mostra looks up "nodo",
    ''' "nodoSelected", "cella" and "cellaData" by name, so renaming any of them here means changing
    ''' mostra too.
    ''' </summary>
    Private Sub initControlli()

        Me.btnRefresh.Image = My.Resources.Resources.aggiorna_24
        Me.ButtonOrdinamento.Image = My.Resources.Resources.punti
        Me.btnFiltro.Image = My.Resources.Resources.filtra
        Me.btnRecupera.Image = My.Resources.Resources.recupera_24
        Me.btnSalvaConNome.Image = My.Resources.Resources.salva_nome_24
        Me.btnElimina.Image = My.Resources.Resources.elimina_24_2


        Me.AdvTreeElementi.NodeSpacing = 1
        Me.AdvTreeElementi.TileSize = New Size(245, 178)
        Me.AdvTreeElementi.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.AdvTreeElementi.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None
        Dim element8 As New DevComponents.DotNetBar.ElementStyle()
        element8.TextColor = Color.Gray
        element8.Name = "subitemstyle"
        element8.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.AdvTreeElementi.Styles.Add(element8)
        Dim element9 As New DevComponents.DotNetBar.ElementStyle()
        element9.TextColor = Color.Gray
        element9.Name = "subitemstyle2"
        element9.Font = New System.Drawing.Font("Wingdings", 16, FontStyle.Regular)
        Me.AdvTreeElementi.Styles.Add(element9)
        Dim element5 As New DevComponents.DotNetBar.ElementStyle()
        element5.TextColor = Color.Black
        element5.Name = "nodo"
        element5.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        Me.AdvTreeElementi.Styles.Add(element5)
        Dim element6 As New DevComponents.DotNetBar.ElementStyle()
        element6.TextColor = Color.Black
        element6.Name = "nodoSelected"
        element6.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        element6.BackColor = TERMOLOG.Strumenti.CostantiColori.VERDE_CHIARISSIMO
        Me.AdvTreeElementi.Styles.Add(element6)
        Dim element7 As New DevComponents.DotNetBar.ElementStyle()
        element7.TextColor = Color.Black
        element7.Name = "cella"
        element7.Font = New System.Drawing.Font("Segoe UI", 8, FontStyle.Regular)
        Me.AdvTreeElementi.Styles.Add(element7)
        Dim element31 As New DevComponents.DotNetBar.ElementStyle()
        element31.TextColor = Color.Gray
        element31.Name = "cellaData"
        element31.Font = New System.Drawing.Font("Segoe UI", 8, FontStyle.Regular)
        Me.AdvTreeElementi.Styles.Add(element31)

        ' Keeps the selected node highlighted when the tree loses focus, so the selection stays
        ' visible while the user clicks a toolbar button.
        Me.AdvTreeElementi.HideSelection = False

        Me.lblCaricamento.BorderStyle = BorderStyle.FixedSingle
        Me.PanelFooter.BackColor = Color.White

        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Entry point for the host: it stores the collection and draws the tree the first time.
    ''' </summary>
    Public Sub New_Load(collRip As clCollezioneRipristino)

        pDatiRipristino = collRip
        Call mostra(False)


    End Sub

    ''' <summary>
    ''' Clears the tree, sorts the collection by the current sort choice, drops entries that fail
    ''' the search filter and adds one node per remaining entry. Because of On Error Resume Next, a
    ''' failing statement is skipped and the loop carries on.
    ''' </summary>
    Private Sub mostra(Optional nonCaricare As Boolean = False)

        On Error Resume Next

        lblCaricamento.Visible = True
        lblCaricamento.BringToFront()

        AdvTreeElementi.Nodes.Clear()
        Application.DoEvents()
        Dim listaOrdinata = New List(Of clRipristino)

        ' The sort choice comes from ButtonOrdinamento.Tag: 0 is newest UltimaModifica first, 1 is
        ' oldest first, 2 is NomeFile descending and 3 is NomeFile ascending. A Tag that matches
        ' no case leaves listaOrdinata as the empty list, so no nodes are added.
        Select Case Me.ButtonOrdinamento.Tag
            Case 0
                listaOrdinata = pDatiRipristino.OrderByDescending(Function(pp) pp.UltimaModifica).ToList
            Case 1
                listaOrdinata = pDatiRipristino.OrderBy(Function(pp) pp.UltimaModifica).ToList
            Case 2
                listaOrdinata = pDatiRipristino.OrderByDescending(Function(pp) pp.NomeFile).ToList
            Case 3
                listaOrdinata = pDatiRipristino.OrderBy(Function(pp) pp.NomeFile).ToList
        End Select

        If IsNothing(listaOrdinata) Then Exit Sub

        ' An empty search box means no filtering; otherwise the match is a case-insensitive
        ' substring test on NomeFile, so "casa" keeps "Villa_Casa.RelX". While a search is active,
        ' an entry with an empty NomeFile never matches.
        Dim ricercaAttiva As Boolean = (Me.txtCerca.Text <> "")
        Dim parola As String = String.Empty

        If ricercaAttiva Then
            parola = Me.txtCerca.Text.ToLower
        End If


        For ix As Integer = 0 To listaOrdinata.Count - 1

            Dim Elemsel As Boolean = False
            Dim inserito As Boolean = False

            If ricercaAttiva Then
                If listaOrdinata(ix).NomeFile.ToLower.Contains(parola) = False Then
                    Continue For
                End If
            End If

            Dim otNode As DevComponents.AdvTree.Node
            ' An entry with no file name is shown by its temporary folder path instead.
            If listaOrdinata(ix).NomeFile = "" Then
                otNode = New DevComponents.AdvTree.Node(listaOrdinata(ix).PercorsoTemp)
            Else
                otNode = New DevComponents.AdvTree.Node(listaOrdinata(ix).NomeFile)
            End If

            otNode.Image = My.Resources.Resources.generica_TV_2
            ' This Tag is the only link from a node back to its entry; seleziona, elimina and
            ' btnSalvaConNome_Click all read it.
            otNode.Tag = listaOrdinata(ix).PercorsoTemp
            otNode.Style = Me.AdvTreeElementi.Styles("nodo")
            otNode.StyleSelected = Me.AdvTreeElementi.Styles("nodoSelected")

            ' The node text is cell 0, so adding a blank cell and then the date makes Cells(1)
            ' blank and Cells(2) the date; the indexes below depend on this order.
            otNode.Cells.Add(New DevComponents.AdvTree.Cell(""))
            otNode.Cells.Add(New DevComponents.AdvTree.Cell(listaOrdinata(ix).UltimaModifica.ToString))

            otNode.Cells(1).StyleNormal = Me.AdvTreeElementi.Styles("cella")
            otNode.Cells(2).StyleNormal = Me.AdvTreeElementi.Styles("cellaData")

            Me.AdvTreeElementi.Nodes.Add(otNode)


        Next

        Me.AdvTreeElementi.ExpandAll()

        Me.lblCaricamento.Visible = False

    End Sub

    ''' <summary>
    ''' The Recupera and Seleziona buttons and a double-click on the tree all end up in seleziona.
    ''' </summary>
    Private Sub btnSeleziona_Click(sender As System.Object, e As System.EventArgs) Handles btnRecupera.Click, btnSeleziona.Click
        seleziona()
    End Sub
    ''' <summary>
    ''' Does nothing when no node is selected; with several nodes selected only SelectedNode is
    ''' used.
    ''' </summary>
    Private Sub seleziona()
        If IsNothing(AdvTreeElementi.SelectedNode) Then Exit Sub
        folderSelezionata = AdvTreeElementi.SelectedNode.Tag
        RaiseEvent okCliccato()
    End Sub
    Private Sub btnAnnulla_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnulla.Click
        folderSelezionata = ""
        RaiseEvent annullaCliccato()
    End Sub
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click, ButtonAggiorna.Click
        mostra()
    End Sub
    Private Sub AdvTreeElementi_DoubleClick(sender As Object, e As EventArgs) Handles AdvTreeElementi.DoubleClick
        seleziona()
    End Sub
    ''' <summary>
    ''' Shared handler for the four sort menu items: it unchecks every sub-item, checks the clicked
    ''' one and copies its Tag into ButtonOrdinamento.Tag, which mostra reads to choose the
    ''' ordering.
    ''' </summary>
    Private Sub ButtonItem1_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItem1.Click, ButtonItem2.Click, ButtonItem3.Click, ButtonItem4.Click
        On Error Resume Next
        Dim ot As DevComponents.DotNetBar.ButtonItem = sender
        For ix As Integer = 0 To Me.ButtonOrdinamento.SubItems.Count - 1
            CType(Me.ButtonOrdinamento.SubItems(ix), DevComponents.DotNetBar.ButtonItem).Checked = False
        Next
        ot.Checked = True
        Me.ButtonOrdinamento.Tag = ot.Tag
        mostra(True)
    End Sub
    Private Sub txtCerca_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCerca.KeyDown
        ' The search runs only when Enter is pressed, not on every keystroke.
        If e.KeyCode = Keys.Enter Then
            Call Cerca()
        End If
    End Sub
    Private Sub Cerca()
        mostra(True)
    End Sub
    ''' <summary>
    ''' Deletes every selected node, not just SelectedNode, and advances the progress form once per
    ''' node. If any deletion fails, it shows one message and does not rebuild the tree, so the list
    ''' is only redrawn when every deletion succeeds.
    ''' </summary>
    Private Sub elimina()

        If IsNothing(AdvTreeElementi.SelectedNode) Then Exit Sub

        Dim pStatus As New TERMOLOG.Strumenti.frmStatus
        pStatus.Prepara(AdvTreeElementi.SelectedNodes.Count, "Eliminazione in corso...")
        pStatus.TopMost = True
        pStatus.Show()
        Application.DoEvents()

        Dim Errore As Boolean
        For ix As Integer = 0 To AdvTreeElementi.SelectedNodes.Count - 1
            If Not EliminaCartella(AdvTreeElementi.SelectedNodes(ix).Tag) Then Errore = True
            pStatus.Avanza("")
        Next
        pStatus.Dispose()

        If Errore Then
            MsgBox("Non riesco ad eliminare l'elemento selezionato", MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            mostra()
        End If

    End Sub
    ''' <summary>
    ''' Deletes the folder and all its contents, then removes the last collection entry whose
    ''' PercorsoTemp equals the folder; if two entries share a path, only the later one goes. When
    ''' the delete throws, the collection is left as it was and False is returned.
    ''' </summary>
    Private Function EliminaCartella(cartella As String) As Boolean
        Try

            System.IO.Directory.Delete(cartella, True)

            Dim ElemX As Integer = -1
            For ix As Integer = 0 To pDatiRipristino.Count - 1
                If pDatiRipristino(ix).PercorsoTemp = cartella Then
                    ElemX = ix
                End If
            Next
            If ElemX > -1 Then pDatiRipristino.RemoveAt(ElemX)
            Return True
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return False
        End Try
    End Function

    Private Sub btnElimina_Click(sender As System.Object, e As System.EventArgs) Handles btnElimina.Click
        elimina()
    End Sub

    ''' <summary>
    ''' The three action buttons are enabled only while a node is selected.
    ''' </summary>
    Private Sub AdvTreeElementi_SelectionChanged(sender As Object, e As EventArgs) Handles AdvTreeElementi.SelectionChanged
        If Not IsNothing(CType(sender, DevComponents.AdvTree.AdvTree).SelectedNode) Then
            Me.btnRecupera.Enabled = True
            Me.btnSalvaConNome.Enabled = True
            Me.btnElimina.Enabled = True
        Else
            Me.btnRecupera.Enabled = False
            Me.btnSalvaConNome.Enabled = False
            Me.btnElimina.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sets folderSelezionata like seleziona does but raises no event, so the host is not told.
    ''' </summary>
    Private Sub btnSalvaConNome_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvaConNome.Click
        If IsNothing(AdvTreeElementi.SelectedNode) Then Exit Sub
        folderSelezionata = AdvTreeElementi.SelectedNode.Tag
        ripristina(folderSelezionata)
    End Sub
    ''' <summary>
    ''' Acts on the first entry whose PercorsoTemp equals elemsel, and Exit For stops the loop
    ''' whether or not the user confirms the dialog. Any exception, including one thrown by Zippa,
    ''' is reported in a message box.
    ''' </summary>
    Private Sub ripristina(elemsel As String)

        Application.DoEvents()

        Try
            For Each dato In pDatiRipristino
                If dato.PercorsoTemp = elemsel Then

                    Dim NomeFileSorgente As String

                    If dato.NomeFile <> "" Then
                        ' Cuts the last five characters of NomeFile, the length of an extension
                        ' such as ".RelX", and appends "_recuperato." with stringaEstensione, so
                        ' "Casa.RelX" gives "Casa_recuperato." plus that extension. A name shorter
                        ' than five characters makes Substring throw, and the Catch below reports
                        ' it.
                        NomeFileSorgente = dato.NomeFile.Substring(0, dato.NomeFile.Length - 5) & "_recuperato." & dato.stringaEstensione
                    Else
                        NomeFileSorgente = "Recuperato." & dato.stringaEstensione
                    End If


                    Dim DialogoFile As New SaveFileDialog
                    DialogoFile.Title = "Salva con nome"
                    DialogoFile.InitialDirectory = TERMOLOG.Strumenti.Programma.Folder_Progetti()
                    DialogoFile.FileName = NomeFileSorgente

                    ' The filter follows the extension of NomeFile, compared case-insensitively;
                    ' an empty name or any other extension gets the combined filter.
                    Select Case System.IO.Path.GetExtension(dato.NomeFile).ToLower()
                        Case Is = ".relx"
                            DialogoFile.Filter = "Progetto (*.RelX)|*.RelX"
                        Case Is = ".cerx"
                            DialogoFile.Filter = "Certificazione (*.CerX)|*.CerX"
                        Case Is = ".bonx"
                            DialogoFile.Filter = "Bonus fiscali (*.BonX)|*.BonX"
                        Case Else
                            DialogoFile.Filter = "File di TERMOLOG (*.RelX;*.CerX)|*.RelX;*.CerX|Progetto (*.RelX)|*.RelX|Certificazione (*.CerX)|*.CerX"
                    End Select


                    If DialogoFile.ShowDialog() = DialogResult.OK Then

                        ' If the target is flagged read-only and IsMine is true, the file named by
                        ' NomeFileLock is deleted before the archive is written; if IsMine is
                        ' false, the overwrite is refused.
                        TERMOLOG.Strumenti.Programma.GestioneFileReadOnly.SetFile(DialogoFile.FileName)

                        If TERMOLOG.Strumenti.Programma.GestioneFileReadOnly.IsReadOnly() Then
                            If TERMOLOG.Strumenti.Programma.GestioneFileReadOnly.IsMine Then
                                If File.Exists(TERMOLOG.Strumenti.Programma.GestioneFileReadOnly.NomeFileLock) Then
                                    File.Delete(TERMOLOG.Strumenti.Programma.GestioneFileReadOnly.NomeFileLock)
                                End If
                                Call Zippa(dato.PercorsoTemp, DialogoFile.FileName)
                            Else
                                MsgBox("Il file è read-only, impossibile sovrascrivere", MsgBoxStyle.Information, My.Resources.Attenzione)
                            End If
                        Else
                            Call Zippa(dato.PercorsoTemp, DialogoFile.FileName)
                        End If


                    End If

                    Exit For

                End If
            Next

        Catch ex As Exception
            MsgBox("Si è verificato un errore: " & ex.Message, MsgBoxStyle.Critical, "Errore")
        End Try

    End Sub

    ''' <summary>
    ''' ZipFile.CreateFromDirectory throws when the destination already exists, which is why any
    ''' existing file is deleted first; the archive holds the contents of cartellaSorgente.
    ''' </summary>
    Private Sub Zippa(cartellaSorgente As String, fileOutput As String)

        If File.Exists(fileOutput) Then
            File.Delete(fileOutput)
        End If

        IO.Compression.ZipFile.CreateFromDirectory(cartellaSorgente, fileOutput)

    End Sub

End Class
