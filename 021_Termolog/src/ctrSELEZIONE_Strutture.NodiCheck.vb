' Manages the structure-selection control's two trees, AdvTree1 and trvStruA. It loads detail rows
' when a window or opaque-structure node is first expanded, opens the editor on a double-click,
' lets the user pick the general archive folder, saves colours, and associates walls,
' roller-shutter boxes and thermal bridges with the windows ticked in AdvTree1. Each node is
' identified by its Name: a two-character type prefix such as tbFINESTRA or tbOPACA, then the
' numeric id, then one trailing character, and several handlers read the id by stripping both
' ends. Most handlers run under On Error Resume Next, so a failing step is skipped silently; only
' the association and colour writes send errors to a message box. All reads and writes go to the
' database at ClGlobal.File_DB through the Archivi.Elementi collection classes.
#Region " Imports "

Imports System.Data.SqlServerCe
Imports RensaTra
Imports Termolog.Archivi
Imports Termolog.Strumenti

#End Region 'Imports

Partial Friend Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

#Region " Campi "

#End Region 'Campi

#Region " Proprieta' "

#End Region 'Proprieta

#Region " Metodi "

#Region " documentazione "

    ''' <summary>
    ''' Fills a node's children on demand. A node counts as not yet loaded while its first child
    ''' carries a Tag of -1. On the first expansion that child is replaced with real detail rows.
    ''' Once the rows are added, the first child no longer has Tag -1, so later expansions and
    ''' collapses leave at the checks below and the database is read only once.
    ''' </summary>
    Private Sub AdvTree1_BeforeExpand(ByVal sender As System.Object, _
                                      ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeExpand
        'L'evento viene segnalato anche quando si fa il collapse()
        On Error Resume Next

        ' Each of these four checks must pass before any work is done. A node with no children, or
        ' whose first child's Tag is missing, non-numeric or anything other than -1, is treated as
        ' already loaded or as having no details.
        If e.Node.Nodes.Count = 0 Then Exit Sub
        Dim firstnode As DevComponents.AdvTree.Node = e.Node.Nodes(0)
        If firstnode.Tag Is Nothing Then Exit Sub
        If Not IsNumeric(firstnode.Tag) Then Exit Sub
        If Not CInt(firstnode.Tag) = -1 Then Exit Sub
        ' The event also fires on collapse. Collapsing a node that still holds only the -1 child
        ' is cancelled, so no loading happens on a collapse.
        If e.Action = DevComponents.AdvTree.eTreeAction.Collapse Then
            e.Cancel = True
            Exit Sub
        End If

        Dim id As Integer = 0
        Dim tipoStruttura As clProprietaProgetto.E_TIPO_STRUTTURA
        ' Works out the database id and the structure type of the expanded node. Only the FINESTRA
        ' and STRUTTURA_OPACA types below produce rows; for any other type the -1 child stays in
        ' place.
        GetElementoSelezionato(e.Node, id, tipoStruttura, "")

        ' Prefix that indents every detail row under its parent node.
        Dim strRientro As String = "     •  "

        If tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then

            Dim pathDb As String = ClGlobal.File_DB
            Dim finestra As New Archivi.Elementi.Finestra(pathDb, ClGlobal.prog, ClGlobal.folderTemp)
            finestra.RetrieveFromId(pathDb, id, Nothing)
            ' The -1 child and any column headers are removed before the real rows are added, so
            ' the -1 child never shows next to the details.
            e.Node.Nodes.Clear()
            e.Node.NodesColumns.Clear()

            Dim node As New DevComponents.AdvTree.Node()
            node.Text = strRientro
            ' The first two rows always appear for a window, whether or not it has mobile shading
            ' or a dark closure; only their wording changes.
            If finestra.boolNessunaSchermaturaMobile Then
                node.Text &= "Nessuna schermatura mobile"
            Else
                node.Text &= "Schermatura mobile: " & finestra.stringaTiposchermaturaCompleta()
            End If
            node.Style = pStyleNorm
            node.DragDropEnabled = False
            ' Detail rows cannot be selected or dragged, so selection-based commands only ever act
            ' on real structure nodes.
            node.Selectable = False
            e.Node.Nodes.Add(node)

            node = New DevComponents.AdvTree.Node()
            node.Text = strRientro
            If finestra.SenzaTapparelle = True Then
                node.Text &= "Nessuna chiusura oscurante"
            Else
                node.Text &= "Chiusura oscurante: " & finestra.TipoChiusuraStringa
            End If
            node.Style = pStyleNorm
            node.DragDropEnabled = False
            node.Selectable = False
            e.Node.Nodes.Add(node)

            ' Each of these starts out empty, with Descrizione left as Nothing; the checks after
            ' the loop rely on that to tell whether a box or under-window structure was found.
            Dim assocCassonetto As New Archivi.Elementi.Finestra.E_ASSOCIAZIONE()
            Dim assocSottoFinestra As New Archivi.Elementi.Finestra.E_ASSOCIAZIONE()

            'serramento
            For n As Integer = 0 To finestra.Finestre_Associazioni.Count - 1

                ' Wall and precalculated associations are sorted by Sopra: a True value means the
                ' roller-shutter box, a False value means the part under the window. If several
                ' associations match, the last one wins. Thermal bridges get their own row
                ' straight away, so bridge rows always come before the box and under-window rows.
                Select Case finestra.Finestre_Associazioni(n).Tipo
                    Case Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.Struttura, _
                         Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.Precalcolata
                        If finestra.Finestre_Associazioni(n).Sopra Then
                            assocCassonetto = finestra.Finestre_Associazioni(n)
                        ElseIf Not finestra.Finestre_Associazioni(n).Sopra Then
                            assocSottoFinestra = finestra.Finestre_Associazioni(n)
                        End If

                    Case Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.PonteTermico
                        node = New DevComponents.AdvTree.Node()
                        ' The bridge length is shown with two decimals, for example L=1.20.
                        node.Text = strRientro & _
                                    "Ponte termico associato: " & finestra.Finestre_Associazioni(n).Descrizione & _
                                    " L=" & finestra.Finestre_Associazioni(n).Lunghezza.ToString("N2")
                        node.Style = pStyleNorm
                        node.DragDropEnabled = False
                        node.Selectable = False
                        e.Node.Nodes.Add(node)

                End Select
            Next

            'cassonetto associato
            If Not IsNothing(assocCassonetto.Descrizione) Then
                node = New DevComponents.AdvTree.Node()
                ' The box's transmittance is shown with three decimals, for example U=0.850.
                node.Text = strRientro & _
                            "Cassonetto: " & assocCassonetto.Descrizione & _
                            " U=" & assocCassonetto.U.ToString("N3")
                node.Style = pStyleNorm
                node.DragDropEnabled = False
                node.Selectable = False
                e.Node.Nodes.Add(node)
            End If

            'sottofinestra associato
            If Not IsNothing(assocSottoFinestra.Descrizione) Then
                node = New DevComponents.AdvTree.Node()
                node.Text = strRientro & _
                            "Sottofinestra: " & assocSottoFinestra.Descrizione & _
                            " U=" & assocSottoFinestra.U.ToString("N3")
                node.Style = pStyleNorm
                node.DragDropEnabled = False
                node.Selectable = False
                e.Node.Nodes.Add(node)
            End If

        ElseIf tipoStruttura = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then

            ' An opaque structure is shown as a small table of its layers, one row per material,
            ' under four columns.
            Dim opaca As New Archivi.Elementi.Opaca()
            opaca.RetrieveFromId(ClGlobal.File_DB, id, False, Nothing)
            e.Node.Nodes.Clear()
            e.Node.NodesColumns.Clear()

            Dim h As New DevComponents.AdvTree.ColumnHeader(My.Resources.Materiale)
            ' The widths 400, 65, 65 and 80 line up the material name with the thickness, λ and
            ' heat-capacity columns.
            h.Width.Absolute = 400
            e.Node.NodesColumns.Add(h)
            h = New DevComponents.AdvTree.ColumnHeader("S [mm]")
            h.Width.Absolute = 65
            e.Node.NodesColumns.Add(h)
            h = New DevComponents.AdvTree.ColumnHeader("λ [W/mK]")
            h.Width.Absolute = 65
            e.Node.NodesColumns.Add(h)
            h = New DevComponents.AdvTree.ColumnHeader("C [kJ/m²K]")
            h.Width.Absolute = 80
            e.Node.NodesColumns.Add(h)

            For i As Integer = 0 To opaca.Materiali.Count - 1
                Dim node As New DevComponents.AdvTree.Node()
                node.Text = strRientro & CType(opaca.Materiali(i), Archivi.Elementi.Base).Nome
                ' Each layer row is drawn in a light grey frame with left and right borders. Only
                ' the last layer adds a bottom border, so the layers read as one boxed table.
                node.Style = New DevComponents.DotNetBar.ElementStyle(Color.Black)
                node.Style.BackColor = Color.WhiteSmoke
                node.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
                node.Style.BorderLeftWidth = 1
                node.Style.BorderLeftColor = Color.FromArgb(200, 200, 200)
                node.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
                node.Style.BorderRightWidth = 1
                node.Style.BorderRightColor = Color.FromArgb(200, 200, 200)

                If i = opaca.Materiali.Count - 1 Then
                    node.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
                    node.Style.BorderBottomWidth = 1
                    node.Style.BorderBottomColor = Color.FromArgb(200, 200, 200)
                End If

                ' Cells(0) is the node's own text cell, so the three cells added here become
                ' Cells(1) to Cells(3), and each one is given the tree's first shared style.
                ' Thickness is shown with no decimals; λ and capacity with three.
                node.Cells.Add(New DevComponents.AdvTree.Cell(opaca.Materiali(i).Spessore.ToString("N0")))
                node.Cells.Add(New DevComponents.AdvTree.Cell(opaca.Materiali(i).Lambda.ToString("N3")))
                node.Cells.Add(New DevComponents.AdvTree.Cell(opaca.Materiali(i).Capacita.ToString("N3")))
                node.Cells(1).StyleNormal = AdvTree1.Styles(0)
                node.Cells(2).StyleNormal = AdvTree1.Styles(0)
                node.Cells(3).StyleNormal = AdvTree1.Styles(0)
                node.DragDropEnabled = False
                node.Selectable = False
                e.Node.Nodes.Add(node)
            Next

        End If

    End Sub

#End Region 'documentazione

    Private Sub btnCheck_Archivio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheck_Archivio.CheckedChanged
        ' Toggling this button reloads the general archive tree.
        MostraStrutture_ArchivioGenerale(trvStruA, True, True)
    End Sub

    Private Sub btnCheck_Relazione_CheckedChanged(sender As Object, e As EventArgs) Handles btnCheck_Relazione.CheckedChanged
        ' Toggling this button reloads the report tree. The association command below also sets
        ' this button, which fires this handler.
        MostraStrutture_Relazione(AdvTree1, True)
    End Sub

    Private Sub cmbOrdinamento_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrdinamento.SelectedIndexChanged
        SortaStrutture_Relazione()
    End Sub

    ''' <summary>
    ''' In the report tree, a double-click on a structure opens its editor. On any other node, such
    ''' as a group heading, the double-click only opens or closes the node.
    ''' </summary>
    Private Sub AdvTree1_NodeDoubleClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeDoubleClick
        On Error Resume Next
        If ElementoSelezionatoIsStruttura(e.Node) Then
            Modifica_Elemento_Relazione()
        Else
            e.Node.Expanded = Not e.Node.Expanded 'voce del footer
        End If
    End Sub

    Private Sub trvStruA_NodeDoubleClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles trvStruA.NodeDoubleClick

        ' in questo evento viene espanso/chiuso
        On Error Resume Next
        Dim id As Integer = 0
        Dim tipoStruttura As clProprietaProgetto.E_TIPO_STRUTTURA
        Dim nomeAziendaStruttura As String = String.Empty
        ' An id of 0 means the node is not an archive element. Such a node is a group heading,
        ' which is opened or closed instead of edited.
        GetElementoSelezionato(e.Node, id, tipoStruttura, nomeAziendaStruttura)

        If id <> 0 Then
            Modifica_Elemento_Archivio()
        Else
            If Not e.Node.Expanded Then
                ' Before the node is opened, the flag records that the expansion was started by a
                ' double-click on a node whose name begins with chiaveRELAZIONI.
                If e.Node.Name.StartsWith(chiaveRELAZIONI) Then doppioClickRelazione = True
            End If
            e.Node.Expanded = Not e.Node.Expanded 'voce del footer
        End If

    End Sub

    ''' <summary>
    ''' Associates the structures selected in AdvTree1 with every window ticked there. Selected
    ''' bridges are collected into a list. The selected box and wall are each kept as one (id,
    ''' height) pair, and the last selected one wins. The heights come from a dialog, and then the
    ''' database is updated window by window.
    ''' </summary>
    Private Sub AssociaAiSerramentiSelezionatiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AssociaAiSerramentiSelezionatiToolStripMenuItem.Click
        On Error GoTo ErroreAssociazione

        Dim associazioneCassonetto As Tuple(Of Integer, Double) = Nothing  'item1=id item2=h
        Dim associazionePareti As Tuple(Of Integer, Double) = Nothing  'item1=id item2=h
        Dim associazioniPonti As New List(Of Integer)
        Dim tempId As Integer
        Dim temps As String
        ' h is never assigned, so it stays 0 in the pairs below until the dialog supplies the real
        ' heights.
        Dim h As Double

        For Each node As DevComponents.AdvTree.Node In AdvTree1.SelectedNodes
            If node.Name.StartsWith(tbPONTE) Then
                ' Strips the two-character prefix and the trailing character from the name. For
                ' example, a name made of the prefix, then 42, then one character gives the id 42.
                temps = node.Name.Substring(2)
                temps = temps.Substring(0, temps.Length - 1)
                tempId = CInt(temps)
                associazioniPonti.Add(tempId)
            Else
                '* opaca
                If node.Name.StartsWith(tbOPACA) Then
                    temps = node.Name.Substring(2)
                    temps = temps.Substring(0, temps.Length - 1)
                    tempId = CInt(temps)
                    ' Whether a structure is a box or a wall depends on the top-level group it
                    ' sits under, read from the start of its tree path. An opaque node under any
                    ' other group is ignored.
                    If node.FullPath.StartsWith("Cassonetti") Then
                        associazioneCassonetto = New Tuple(Of Integer, Double)(tempId, h)
                    ElseIf node.FullPath.StartsWith("Pareti") Then
                        associazionePareti = New Tuple(Of Integer, Double)(tempId, h)
                    End If
                    '* opaca precalcolata
                ElseIf node.Name.StartsWith(tbPRECALCOLATA) Then
                    temps = node.Name.Substring(2)
                    temps = temps.Substring(0, temps.Length - 1)
                    ' A precalculated structure's id is stored as a negative number, so id 7 is
                    ' passed on as -7. This keeps it apart from an ordinary opaque structure with
                    ' the same number.
                    tempId = -CInt(temps)
                    If node.FullPath.StartsWith("Cassonetti") Then
                        associazioneCassonetto = New Tuple(Of Integer, Double)(tempId, h)
                    ElseIf node.FullPath.StartsWith("Pareti") Then
                        associazionePareti = New Tuple(Of Integer, Double)(tempId, h)
                    End If
                End If
            End If
        Next

        If associazioneCassonetto Is Nothing AndAlso
           associazionePareti Is Nothing AndAlso
           associazioniPonti.Count = 0 Then
            MsgBox("Non hai selezionato nessuna struttura (parete, cassonetto o ponte termico) da associare ai serramenti.",
                   MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim nodiFinestre As List(Of DevComponents.AdvTree.Node) = GetNodiChecked()
        If nodiFinestre.Count = 0 Then
            MsgBox("Non hai messo la spunta su nessun serramento", MsgBoxStyle.Information, My.Resources.Attenzione)
            ' Turning the report button on fires its CheckedChanged handler, which reloads
            ' AdvTree1 so the user can tick windows.
            If Not btnCheck_Relazione.Checked Then btnCheck_Relazione.Checked = True
            Exit Sub
        End If

        If Not associazioneCassonetto Is Nothing OrElse
           Not associazionePareti Is Nothing Then

            ' Only the height fields for the kinds of structure actually selected are enabled.
            ' Pressing Cancel leaves without writing anything to the database.
            Dim f As New frmDefaultCassonettoParete()
            f.Label1.Enabled = Not associazioneCassonetto Is Nothing
            f.Label2.Enabled = Not associazioneCassonetto Is Nothing
            f.txtHCass.Enabled = Not associazioneCassonetto Is Nothing
            f.Label3.Enabled = Not associazionePareti Is Nothing
            f.Label4.Enabled = Not associazionePareti Is Nothing
            f.txtHPar.Enabled = Not associazionePareti Is Nothing

            If f.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                ' The id is kept and the height from the dialog takes the place of the initial 0.
                If Not associazioneCassonetto Is Nothing Then associazioneCassonetto = New Tuple(Of Integer, Double)(associazioneCassonetto.Item1, f.hCassonetto)
                If Not associazionePareti Is Nothing Then associazionePareti = New Tuple(Of Integer, Double)(associazionePareti.Item1, f.hParete)
            Else
                f.Dispose()
                Exit Sub
            End If
            f.Dispose()

        End If

        Dim idFinestra As Integer
        ' The ticked windows are looked up again here, and each one's id is read from its name.
        ' Bridges, box and wall are written separately and only when they were selected. If an
        ' error occurs, the windows handled before it keep their new associations.
        For Each node As DevComponents.AdvTree.Node In GetNodiChecked()
            If Not node.Name.StartsWith(tbFINESTRA) Then Continue For
            temps = node.Name.Substring(2)
            temps = temps.Substring(0, temps.Length - 1)
            idFinestra = CInt(temps)

            If associazioniPonti.Count > 0 Then Archivi.Elementi.clCollezioneFinestre.SetPonti(ClGlobal.File_DB, idFinestra, associazioniPonti, True)
            If Not associazioneCassonetto Is Nothing Then Archivi.Elementi.clCollezioneFinestre.SetCassonetto(ClGlobal.File_DB, idFinestra, associazioneCassonetto)
            If Not associazionePareti Is Nothing Then Archivi.Elementi.clCollezioneFinestre.SetParete(ClGlobal.File_DB, idFinestra, associazionePareti)

        Next

        Exit Sub
ErroreAssociazione:
        MsgBox("Errore durante l'associazione delle strutture ai serramenti: " & Err.Description,
               MsgBoxStyle.Exclamation, My.Resources.Attenzione)

    End Sub

    ''' <summary>
    ''' Returns the ticked window nodes of AdvTree1, in the order of the project's window list. The
    ''' key of each node is rebuilt as the window prefix, then the id, then "R". Windows with no
    ''' matching node, or whose node is unticked, are left out.
    ''' </summary>
    Private Function GetNodiChecked() As List(Of DevComponents.AdvTree.Node)
        On Error Resume Next
        Dim chiave As String
        Dim n As DevComponents.AdvTree.Node
        Dim l As New List(Of DevComponents.AdvTree.Node)
        For Each f As clProprietaProgetto.STRUTTURA_STRUTTURE In ClGlobal.prog.IstanzaProprieta.ListaFinestre
            chiave = tbFINESTRA & f.id.ToString & "R"
            n = AdvTree1.FindNodeByName(chiave)
            If Not n Is Nothing AndAlso n.Checked Then l.Add(n)
        Next
        Return l
    End Function

    ''' <summary>
    ''' A click on the chiaveRELAZIONI node, to the right of the first column, lets the user choose
    ''' the general archive folder. The dialog opens on the saved path, or on the projects folder
    ''' when none is saved.
    ''' </summary>
    Private Sub trvStruA_NodeMouseUp(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles trvStruA.NodeMouseUp
        On Error Resume Next
        If e.Node.Name = chiaveRELAZIONI AndAlso
           e.X > trvStruA.Columns(0).Bounds.Width Then
            watch.Stop()
            Dim path As String = Programma.opzioniGenerali.strutture.percorso
            If path = "" Then path = Programma.Folder_Progetti()
            Using f As New LogicalFolderBrowser()
                With f
                    .RootFolder = Environment.SpecialFolder.MyComputer
                    .SelectedPath = path
                    ' A cancelled dialog leaves path empty, so the method exits and the saved
                    ' option is left unchanged.
                    If Not f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        path = ""
                    Else
                        path = f.SelectedPath
                    End If
                End With
            End Using
            If path = "" Then Exit Sub
            ' The new folder is saved in the general options, and the archive tree is reloaded
            ' from it.
            Programma.opzioniGenerali.strutture.percorso = path
            OpzioniNew.Salva()
            MostraStrutture_ArchivioGenerale(trvStruA, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Saves the chosen colour for the structure selected in AdvTree1. The colour is stored as an
    ''' ARGB integer in the table that matches the node's name prefix, and shown in the node's last
    ''' cell. When the blender's Tag is "A", the handler returns before doing anything.
    ''' </summary>
    Private Sub CustomColorBlender1_SelectedColorChanged(sender As Object, e As EventArgs) Handles CustomColorBlender1.SelectedColorChanged
        On Error Resume Next

        If CustomColorBlender1.Tag = "A" Then Exit Sub

        Dim idEl As Integer = Relazione_GetID()
        Dim path As String = ClGlobal.File_DB
        ' Only an id greater than 0 from Relazione_GetID leads to any change.
        If idEl > 0 Then
            Dim coloreHTML As Integer = CustomColorBlender1.SelectedColor.ToArgb()

            ' Both gradient ends, in the normal and in the selected style, get the same colour, so
            ' the cell shows as a solid fill whether or not it is selected.
            AdvTree1.SelectedNode.Cells(AdvTree1.SelectedNode.Cells.Count - 1).StyleNormal.BackColor = CustomColorBlender1.SelectedColor
            AdvTree1.SelectedNode.Cells(AdvTree1.SelectedNode.Cells.Count - 1).StyleNormal.BackColor2 = CustomColorBlender1.SelectedColor
            AdvTree1.SelectedNode.Cells(AdvTree1.SelectedNode.Cells.Count - 1).StyleSelected.BackColor = CustomColorBlender1.SelectedColor
            AdvTree1.SelectedNode.Cells(AdvTree1.SelectedNode.Cells.Count - 1).StyleSelected.BackColor2 = CustomColorBlender1.SelectedColor

            ' From here on, errors go to the message below instead of being skipped, so a failed
            ' database write is reported.
            On Error GoTo ErroreColore
            ' The first two characters of the node name pick the table to update. A prefix not
            ' listed here writes nothing.
            Select Case AdvTree1.SelectedNode.Name.Substring(0, 2)
                Case tbOPACA, tbOPACA_APERTURA
                    Archivi.Elementi.clCollezioneOpache.SetColore(path, idEl, coloreHTML)
                Case tbFINESTRA
                    Archivi.Elementi.clCollezioneFinestre.SetColore(path, idEl, coloreHTML)
                Case tbPONTE
                    Archivi.Elementi.clCollezionePontiTermici.SetColore(path, idEl, coloreHTML)
                Case tbSTRUVSTERRENO
                    Archivi.Elementi.clCollezionePavimenti.SetColore(path, idEl, coloreHTML)
                Case tbPRECALCOLATA
                    Archivi.Elementi.clCollezionePrecalcolate.SetColore(path, idEl, coloreHTML)
            End Select

            ' Errors are ignored again for the cleanup: the blender is hidden and the node
            ' deselected.
            On Error Resume Next
            CustomColorBlender1.Visible = False
            AdvTree1.DeselectNode(AdvTree1.SelectedNode, DevComponents.AdvTree.eTreeAction.Mouse)
        End If

        Exit Sub
ErroreColore:
        MsgBox("Impossibile salvare il colore: " & Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione)

    End Sub

#End Region 'Metodi

End Class
