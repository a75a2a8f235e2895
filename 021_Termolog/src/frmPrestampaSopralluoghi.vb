' Lets the user pick building-unit inspections from a three-level tree (building, unit,
' inspection), choose a certifier, and produce one Word verbale in the temp folder, whose path the
' caller reads from nomeFileSopralluogo after a DialogResult of OK. The tree is built in OnShown
' through Mostra, MostraSopralluogi, AggiungiNodoUI and AggiungiNodiSopralluogo, and each level
' stores its domain object in the node Tag. Stampa reads those Tags back from the checked nodes.
' Printing also writes the chosen certifier into the global program record through Registra.
Option Explicit On
Public Class frmPrestampaSopralluoghi
    ''' <summary>
    ''' Set only when Stampa succeeds; with one inspection it is that inspection's file, with
    ''' several it is the merged document.
    ''' </summary>
    Public Property nomeFileSopralluogo As String

    Public Sub New()
        MyBase.New
        InitializeComponent()
        initForm()
    End Sub
    Private Sub initForm()
        On Error Resume Next

        ' New subjects cannot be added from this lookup, and the certifier subject type is
        ' suggested.
        LookupCertificatore.AbilitaAggiunta = False
        LookupCertificatore.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Certificatore
        InitToolstrip()
        InitTree()

    End Sub
    Private Sub Registra()
        On Error Resume Next

        ' Runs before printing, so the global program record holds the certifier chosen here when
        ' the documents are produced.
        Archivi.ClGlobal.prog.IDTecnicoCertificatore = LookupCertificatore.ID

    End Sub
    Private Sub Mostra()
        On Error Resume Next

        ' Mostra mirrors Registra: the lookup starts from the certifier already stored in the
        ' global program record.
        LookupCertificatore.ID = Archivi.ClGlobal.prog.IDTecnicoCertificatore

        MostraSopralluoghi()

    End Sub
    Private Function Stampa() As Boolean
        On Error Resume Next

        ' Only inspection nodes show a checkbox, so every checked node carries a clSopralluogo Tag
        ' and its parent carries the unit. Returning Nothing from a Boolean function yields False.
        If TreeDoc.CheckedNodes.Count = 0 Then
            MsgBox(My.Resources.Non_hai_selezionato_alcun_elem, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return Nothing
        End If

        Registra()

        Dim sopralluogo As Archivi.clSopralluogo
        Dim UI As Archivi.Edificio.UnitàImmobiliare

        ' The registries are reloaded before any document is generated.
        Archivi.ClGlobal.edificio.RicaricaAnagrafiche()

        Dim fileOutput As String
        ' A single inspection is printed straight to a file named after its unit and date, for
        ' example "Verbale sopralluogo [Apt 3][05/03/2021].doc", passed through NomeProgressivo.
        If TreeDoc.CheckedNodes.Count = 1 Then
            sopralluogo = TreeDoc.CheckedNodes(0).Tag
            UI = TreeDoc.CheckedNodes(0).Parent.Tag
            fileOutput = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "Verbale sopralluogo [{0}][{1}].doc")
            fileOutput = String.Format(fileOutput, UI.Nome, sopralluogo.Data.ToShortDateString)
            fileOutput = Strumenti.Programma.NomeProgressivo(Archivi.ClGlobal.folderTemp, fileOutput)
            ' Any leftover file with that name is removed, so the existence check after printing
            ' reflects only this run.
            If IO.File.Exists(fileOutput) Then IO.File.Delete(fileOutput)
            Dim clStampa As New clStampaSopralluogo
            clStampa.StampaSopralluogo(sopralluogo, UI, fileOutput)
            clStampa = Nothing
            If Not IO.File.Exists(fileOutput) Then Return Nothing
        Else

            Using d As New frmStatus
                d.AnnullaAbilitato = True
                d.StatoVisibile = True
                d.Text = "Stampa verbale di sopralluogo"
                ' The bar has one step per checked inspection plus one.
                d.Maximum = TreeDoc.CheckedNodes.Count + 1
                d.Value = 0
                Windows.Forms.Application.DoEvents()
                d.Show()

                Dim ListaCharm As List(Of String) = New List(Of String)
                Dim clStampa As New clStampaSopralluogo
                For Each Nodo As DevComponents.AdvTree.Node In TreeDoc.CheckedNodes
                    d.Avanza(1)
                    sopralluogo = Nodo.Tag
                    UI = Nodo.Parent.Tag
                    ' Each inspection goes to its own temporary file keyed by its GUID, so two
                    ' inspections on the same date and unit cannot collide.
                    fileOutput = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "Sopralluogo_" & sopralluogo.GUID & ".doc")
                    If IO.File.Exists(fileOutput) Then IO.File.Delete(fileOutput)
                    clStampa.StampaSopralluogo(sopralluogo, UI, fileOutput)
                    ' Only files that were actually produced are queued for merging. An inspection
                    ' whose print failed is left out silently.
                    If IO.File.Exists(fileOutput) Then
                        ListaCharm.Add(fileOutput)
                    End If
                    ' Cancellation is checked after each inspection, and a cancelled run returns
                    ' False without producing a merged file.
                    If d.Annullato Then Exit For
                Next
                clStampa = Nothing
                If d.Annullato Then Return Nothing

                fileOutput = Strumenti.Programma.NomeProgressivo(Archivi.ClGlobal.folderTemp, "Verbale sopralluogo.doc")
                If IO.File.Exists(fileOutput) Then IO.File.Delete(fileOutput)

                Dim word As Syncfusion.DocIO.DLS.WordDocument = Nothing
                ' The queued per-inspection files are appended in checked-node order into one Word
                ' document, which is then saved under a NomeProgressivo name.
                Strumenti.GestoreSyncfusion.AccodaFile(word, ListaCharm, Nothing)
                Strumenti.GestoreSyncfusion.SalvaFile(word, fileOutput)
                word.Close()
                If Not IO.File.Exists(fileOutput) Then Return Nothing
                ' The temporary parts are deleted only after the merged file is confirmed on disk,
                ' so a failed save leaves them in place.
                For Each charmfile As String In ListaCharm
                    IO.File.Delete(charmfile)
                Next


                d.Hide()
                d.Close()

            End Using

        End If
        nomeFileSopralluogo = fileOutput

        Return True

    End Function
    Private Sub Compila()
        On Error Resume Next
        ' The dialog closes with OK only when Stampa returned True. A False result keeps it open
        ' so the selection can be changed.
        If Stampa() Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub InitToolstrip()
        On Error Resume Next

        ButtonX1.Image = Archivi.My.Resources.Resources.comprimi_16
        ButtonX2.Image = Archivi.My.Resources.Resources.espandi_selezione_16
        ButtonX3.Image = Archivi.My.Resources.Resources.espandi_16
        ButtonX4.Image = Archivi.My.Resources.Resources.check3
        ButtonX5.Image = Archivi.My.Resources.Resources.check4
        ButtonX6.Image = Archivi.My.Resources.Resources.esporta_24
    End Sub
    Private Sub btnComprimiTutto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX1.Click
        TreeDoc.CollapseAll()
    End Sub
    Private Sub btnEspandiSoloSelezione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX2.Click
        ' The button toggles the selected node: a collapsed node expands and an expanded one
        ' collapses, and either way it is scrolled into view.
        If TreeDoc.SelectedNode Is Nothing Then Exit Sub
        If Not TreeDoc.SelectedNode.Expanded Then
            TreeDoc.SelectedNode.Expand()
            TreeDoc.SelectedNode.EnsureVisible()
        Else
            TreeDoc.SelectedNode.Collapse()
            TreeDoc.SelectedNode.EnsureVisible()
        End If
    End Sub
    Private Sub btnEspandiTutto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX3.Click
        TreeDoc.ExpandAll()
    End Sub
    ''' <summary>
    ''' Every building's subtree is walked, three levels deep. Only nodes with a visible
    ''' checkbox are checked.
    ''' </summary>
    Private Sub btnSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX4.Click
        For Each nodoEd As DevComponents.AdvTree.Node In TreeDoc.Nodes
            For Each await As DevComponents.AdvTree.Node In nodoEd.Nodes
                If await.CheckBoxVisible Then await.Checked = True
                If await.Nodes.Count > 0 Then
                    For Each per As DevComponents.AdvTree.Node In await.Nodes
                        If per.CheckBoxVisible Then per.Checked = True
                        If per.Nodes.Count > 0 Then
                            For Each mesi As DevComponents.AdvTree.Node In per.Nodes
                                If mesi.CheckBoxVisible Then mesi.Checked = True
                            Next
                        End If
                    Next
                End If
            Next
        Next
    End Sub
    Private Sub btnDesel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonX5.Click
        ' Clears every checked node, whichever level it is on.
        For Each Nodo As DevComponents.AdvTree.Node In TreeDoc.CheckedNodes
            Nodo.Checked = False
        Next
    End Sub
    Private Sub InitTree()
        On Error Resume Next


        TreeDoc.BeginUpdate()
        TreeDoc.ClearAndDisposeAllNodes()
        ' The tree's colours are set up first, then three columns Nome, Data and Note are added.
        ' Data gets 90 px, Note 300 px, and Nome stretches to fill the rest.
        Archivi.helper.advTree_SistemaColori(TreeDoc, True, False, 3)

        TreeDoc.Columns.Clear()
        TreeDoc.Columns.Add(New DevComponents.AdvTree.ColumnHeader("Nome"))
        TreeDoc.Columns.Add(New DevComponents.AdvTree.ColumnHeader("Data"))
        TreeDoc.Columns.Add(New DevComponents.AdvTree.ColumnHeader("Note"))

        TreeDoc.Columns(2).Width.Absolute = 300
        TreeDoc.Columns(1).Width.Absolute = 90
        TreeDoc.Columns(0).StretchToFill = True
        TreeDoc.EndUpdate()

    End Sub
    Private Sub MostraSopralluoghi()
        On Error Resume Next

        TreeDoc.BeginUpdate()
        ' Rebuilding clears every node, so the checks made before a new search are lost.
        TreeDoc.ClearAndDisposeAllNodes()

        Dim count As Integer
        Dim nodoE As DevComponents.AdvTree.Node
        ' For each building, every unit in the global list is scanned, and those whose Edificio
        ' equals the building GUID are attached under it.
        For i = 0 To Archivi.ClGlobal.edificio.Edifici.Count - 1
            nodoE = New DevComponents.AdvTree.Node
            ' Building nodes carry an Integer Tag rather than a domain object and never show a
            ' checkbox.
            nodoE.Tag = CType(0, Integer)
            nodoE.Image = Archivi.My.Resources.Resources.edificio_16
            nodoE.DragDropEnabled = False
            nodoE.FullRowBackground = True
            With Archivi.ClGlobal.edificio.Edifici(i)
                nodoE.Text = .Nome & String.Format("<br/><font color=""Gray"">{0}</font>", .Città.ToString)
                nodoE.Name = String.Format("EE|{0}", .GUID)
                nodoE.Expanded = Not (.Chiusa)
                TreeDoc.Nodes.Add(nodoE)
                For j = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
                    If Archivi.ClGlobal.edificio.UnitàImmobiliari(j).Edificio = .GUID Then
                        AggiungiNodoUI(nodoE, Archivi.ClGlobal.edificio.UnitàImmobiliari(j))
                        ' count tallies units, not inspections, across all buildings.
                        count += 1
                    End If
                Next
            End With
        Next
        ' When exactly one unit was added in total, the node path first building, first unit,
        ' first inspection is pre-checked. Under On Error Resume Next, a missing node at that path
        ' just skips the statement.
        If count = 1 Then TreeDoc.Nodes(0).Nodes(0).Nodes(0).Checked = True
        TreeDoc.EndUpdate()

        ' ExpandAll opens every node whatever Expanded state the Chiusa flags set above.
        TreeDoc.ExpandAll()

    End Sub
    Private Sub AggiungiNodoUI(ByRef nodo As DevComponents.AdvTree.Node, ByVal UI As Archivi.Edificio.UnitàImmobiliare)
        On Error Resume Next
        Dim nodoUI As New DevComponents.AdvTree.Node
        nodoUI.Text = UI.Nome
        ' For a unit, the second column holds its Visura value rather than a date.
        nodoUI.Cells.Add(New DevComponents.AdvTree.Cell(UI.Dati_Aggiuntivi.Visura))
        nodoUI.Tag = UI
        nodoUI.Name = String.Format("UI|{0}|{1}", UI.GUID, UI.Edificio)
        nodoUI.Image = Archivi.My.Resources.Resources.edificio_16
        nodoUI.DragDropEnabled = False
        nodoUI.FullRowBackground = True
        nodoUI.Expanded = Not (UI.Chiusa)
        nodo.Nodes.Add(nodoUI)
        AggiungiNodiSopralluogo(nodoUI, UI)
    End Sub
    Private Sub AggiungiNodiSopralluogo(ByRef nodo As DevComponents.AdvTree.Node, ByVal UI As Archivi.Edificio.UnitàImmobiliare)
        On Error Resume Next

        Dim item As DevComponents.AdvTree.Node
        Dim count As Integer = 0
        Dim searchtext As String = txtFind.Text.ToLower
        For Each sopralluogo As Archivi.clSopralluogo In UI.Dati_Aggiuntivi.Sopralluoghi
            ' With a search text, an inspection is kept only if its name contains the text,
            ' case-insensitively. If its note is non-empty, the note must contain it too.
            ' Searching "tetto" keeps "Sopralluogo tetto" with an empty note but drops it when the
            ' note is "caldaia".
            If searchtext <> "" AndAlso Not sopralluogo.Nome.ToLower.Contains(searchtext) Then Continue For
            If searchtext <> "" AndAlso Not sopralluogo.Note = "" AndAlso Not sopralluogo.Note.ToLower.Contains(searchtext) Then Continue For

            item = New DevComponents.AdvTree.Node
            item.Text = sopralluogo.Nome
            item.Cells.Add(New DevComponents.AdvTree.Cell(sopralluogo.Data.ToShortDateString))
            item.Cells.Add(New DevComponents.AdvTree.Cell(sopralluogo.Note))
            item.Tag = sopralluogo
            ' The trailing number is the inspection's position among those shown under this unit
            ' after filtering, not its index in Sopralluoghi.
            item.Name = String.Format("SP|{0}|{1}", UI.GUID, count)
            ' This is the only level given a visible checkbox, which Stampa and btnSel_Click both
            ' rely on.
            item.CheckBoxVisible = True
            item.DragDropEnabled = False
            item.FullRowBackground = True
            nodo.Nodes.Add(item)
            count += 1
        Next

    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        ' The tree is filled only once the form is displayed, after the base Shown handling has
        ' run.
        Mostra()

    End Sub

    Private Sub txtFind_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtFind.KeyDown
        On Error Resume Next

        ' Enter re-applies the search text by rebuilding the whole tree.
        If e.KeyCode = Keys.Enter Then MostraSopralluoghi()

    End Sub

    Private Sub ButtonX6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonX6.Click
        Compila()

    End Sub
    Private Sub frmPrestampaSopralluoghi_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape cancels the dialog, so nomeFileSopralluogo stays unset. Ctrl+B moves focus to the
        ' search box.
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
        If e.KeyCode = Keys.B AndAlso e.Modifiers = Keys.Control Then txtFind.Focus()

    End Sub
End Class
