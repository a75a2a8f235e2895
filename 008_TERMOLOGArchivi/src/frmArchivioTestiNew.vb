' Shows a browsable, searchable archive of stored text phrases grouped by category and lets the
' user add, duplicate, edit, delete, mark as favourite or pick one. CaricaTesti fills the
' dictFrasi cache from gestoreTestiSqlCe, and Mostra rebuilds the AdvTree from that cache, so
' every change to the archive is followed by CaricaTesti and then Mostra with the ID to reselect.
' Selecting a node copies its phrase into the edit panel through mostraVoce. Confirming the panel
' saves through Modifica. When the form is opened with a category, both loading and display are
' restricted to that category. When it is not opened from the archive, btnSeleziona returns the
' edited text to the caller.
Imports RensaTra
Imports Newtonsoft.Json
Imports System.Data.SqlTypes
Imports System.Data.SqlServerCe
Imports TERMOLOG
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json.Linq

Public Class frmArchivioTestiNew

    Inherits LogicalForm
    ''' <summary>
    ''' TIP through DISACS share their names with the first short category codes that
    ''' categoriaUmanizzata handles. The members without explicit values take 0 to 20 in order, and
    ''' NESSUNA and FRAS are set explicitly to 99 and 100.
    ''' </summary>
    Public Enum TIPOLOGIA_TESTO
        TIP
        GEN
        TER
        CON
        DIS
        VEN
        ACC
        PROACS
        DISACS
        CENTER
        ORGATT
        REGZONA
        REGLOCALE
        APPCONT
        TIPOTERM
        CONDEV
        PRESCR
        TRATTH2O
        FILTRO
        CONTVOL
        CONTVOLACS
        NESSUNA = 99
        FRAS = 100
    End Enum
    ''' <summary>
    ''' Set to True by edits in txtTesto or txtCodice, and reset to False at the end of every Mostra
    ''' and after each save, insert or delete.
    ''' </summary>
    Property Modificato As Boolean

    ''' <summary>
    ''' The two row styles alternate inside a category, and stileScuro adds a WhiteSmoke background.
    ''' Their fonts are set in the constructor before the first Mostra uses them.
    ''' </summary>
    Dim stile As New ElementStyle
    Dim stileScuro As New ElementStyle
    ''' <summary>
    ''' Cache of the loaded phrases keyed by ID. CaricaTesti fills it and Mostra reads it, so Mostra
    ''' alone redraws without touching the archive.
    ''' </summary>
    Private Property dictFrasi As Dictionary(Of Integer, gestoreTestiSqlCe.elementoFrase)
    ''' <summary>
    ''' Raised by mostraVoce while it fills the text boxes, so a programmatic fill does not mark the
    ''' phrase as modified.
    ''' </summary>
    Private Property ignoraEventiChanged As Boolean
    ''' <summary>
    ''' Node recorded by AdvTree1_AfterNodeSelect, whose Tag is the phrase that Modifica,
    ''' duplication and deletion act on.
    ''' </summary>
    Private Property ultimoNodo As DevComponents.AdvTree.Node
    ''' <summary>
    ''' A non-empty value restricts CaricaTesti to one category and makes Mostra list phrases at
    ''' root level without category nodes.
    ''' </summary>
    Private Property categoria As String
    Property FraseSelezionata As String
    ''' <summary>
    ''' When True, btnSeleziona is hidden, so the form works only as an editor and not as a picker.
    ''' </summary>
    Private Property chiamatoDaArchivio As Boolean
    Private Property gestoreArchivio As gestoreTestiSqlCe

    Public Sub New(chiamatoDaArchivio As Boolean, Optional categoria As String = "")
        MyBase.New()

        InitializeComponent()


        ' The flag must be stored before inizializzaInterfaccia, which reads it to decide
        ' btnSeleziona's visibility.
        Me.chiamatoDaArchivio = chiamatoDaArchivio

        inizializzaInterfaccia()
        ' inizializzaStruttureDati resets categoria to an empty string, so the categoria argument
        ' is assigned only afterwards.
        inizializzaStruttureDati()


        stile.Font = New System.Drawing.Font("Segoe UI", 10, FontStyle.Regular)
        stileScuro.Font = New System.Drawing.Font("Segoe UI", 10, FontStyle.Regular)
        stileScuro.BackColor = Color.WhiteSmoke
        Me.categoria = categoria
        ' Produces, for example, "Archivio testi - GEN" when the form is opened with the category
        ' GEN.
        Me.Text = "Archivio testi" & IIf(categoria <> "", " - " & categoria, "")

        CaricaTesti(False)
        ' Passes no ID, so nothing is selected and Mostra hides and clears the preview panel.
        Mostra(categoria:=categoria)
        If Not chiamatoDaArchivio Then
            espandiNodoCategoria(categoria)
        End If


    End Sub

    Private Sub frmArchivioTestiNew_ResizeEnd(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next
        ' Errors are swallowed because Resize can fire before the columns exist, for instance
        ' during InitializeComponent.
        sistemaColonne()
    End Sub


    Private Sub frmArchivioTestiNew_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F8 drops the category restriction and reloads every category, keeping any search text
        ' and the current favourites filter.
        If e.KeyCode = Keys.F8 Then
            categoria = ""
            Me.Text = "Archivio testi"
            CaricaTesti(txtRicerca.Text <> "")
            Mostra(-1, btnFiltraPreferiti.Checked, categoria)
        End If

        ' The archive maintenance keys below, F12 to recreate, F10 to import from a text file and
        ' F9 to export, act only when Strumenti.Programma.isLogical is set.
        If Strumenti.Programma.isLogical Then

            If e.KeyCode = Keys.F12 Then
                gestoreArchivio.creaArchivio()
            ElseIf e.KeyCode = Keys.F10 Then
                Dim d As New OpenFileDialog
                If d.ShowDialog = DialogResult.OK Then gestoreArchivio.importaDaTxt(d.FileName)
            ElseIf e.KeyCode = Keys.F9 Then

                gestoreArchivio.convertiInXLS()
            End If

        End If

    End Sub

    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click
        PanelAnteprima.Visible = True
    End Sub

    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click
        On Error Resume Next
        If IsNothing(AdvTree1.SelectedNode.Tag) Then Exit Sub
        ' Takes the phrase from ultimoNodo and inserts it with ID 0, so inserisciFrase stores it
        ' as a new record. The returned ID is then reselected after the reload.
        Dim l As gestoreTestiSqlCe.elementoFrase = ultimoNodo.Tag
        l.ID = 0
        Dim id As Integer = gestoreArchivio.inserisciFrase(l)
        Modificato = False
        CaricaTesti(txtRicerca.Text <> "")
        Mostra(id, btnFiltraPreferiti.Checked, categoria)

        Modificato = False
    End Sub

    Private Sub ELiminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ELiminaToolStripMenuItem.Click, btnElimina.Click
        On Error Resume Next
        ' Category nodes have no Tag, so only phrase nodes can be deleted. The same handler serves
        ' both the menu item and btnElimina.
        If IsNothing(AdvTree1.SelectedNode.Tag) Then Exit Sub
        If MsgBox("Vuoi eliminare l'elemento corrente?", MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
            Dim l As gestoreTestiSqlCe.elementoFrase = ultimoNodo.Tag
            eliminaElemento(l)
            Modificato = False
            CaricaTesti(txtRicerca.Text <> "")
            Mostra(-1, btnFiltraPreferiti.Checked, categoria)
        End If
        Modificato = False
    End Sub

    Private Sub btnSeleziona_Click_1(sender As Object, e As EventArgs) Handles btnSeleziona.Click
        ' The caller reads FraseSelezionata after a DialogResult of OK. The text comes from
        ' txtTesto, so unsaved edits there are returned as well.
        FraseSelezionata = txtTesto.Text
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnPreferito_Click(sender As Object, e As EventArgs) Handles btnPreferito.Click
        On Error Resume Next
        If IsNothing(AdvTree1.SelectedNode) Then Exit Sub
        If IsNothing(AdvTree1.SelectedNode.Tag) Then Exit Sub
        Dim l As gestoreTestiSqlCe.elementoFrase = AdvTree1.SelectedNode.Tag
        ' The handler only ever sets a phrase as favourite and never clears it. After the reload,
        ' the same ID is reselected.
        If Not l.preferito Then
            impostaPreferito(CType(AdvTree1.SelectedNode.Tag, gestoreTestiSqlCe.elementoFrase).ID)
            CaricaTesti(txtRicerca.Text <> "")
            Mostra(CType(AdvTree1.SelectedNode.Tag, gestoreTestiSqlCe.elementoFrase).ID, btnFiltraPreferiti.Checked, categoria)

        End If
    End Sub

    Private Sub btnFiltraPreferiti_Click(sender As Object, e As EventArgs) Handles btnFiltraPreferiti.Click
        ' The checked state is toggled by hand. The redraw uses the cached dictFrasi without
        ' reloading, so switching the filter needs no database access.
        btnFiltraPreferiti.Checked = Not btnFiltraPreferiti.Checked

        If btnFiltraPreferiti.Checked Then
            btnFiltraPreferiti.Image = My.Resources.FavoriteStar_24
        Else
            btnFiltraPreferiti.Image = My.Resources.FavoriteStar_24_dis
        End If

        Mostra(-1, btnFiltraPreferiti.Checked, categoria)

    End Sub

    Private Sub txtRicerca_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRicerca.KeyDown
        On Error Resume Next
        ' Enter reloads with the search text, or reloads everything when the text is empty. It
        ' also switches off the favourites filter before redrawing.
        If e.KeyCode = Keys.Enter Then
            CaricaTesti(txtRicerca.Text <> "")
            btnFiltraPreferiti.Checked = False
            btnFiltraPreferiti.Image = My.Resources.FavoriteStar_24_dis
            Mostra(categoria:=categoria)
        End If
    End Sub

    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovaFrase.Click, NuovaToolStripMenuItem.Click
        On Error Resume Next

        Dim c As String
        ' Without a fixed category, the target is the selected node's category. A root node is
        ' itself a category, and a phrase node's parent is its category. The display label is
        ' converted back to the stored code by deumanizzaCategoria.
        If categoria = "" Then

            If IsNothing(AdvTree1.SelectedNode) Then
                MsgBox("Prima seleziona una categoria in cui inserire la nuova frase", MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If

            If IsNothing(AdvTree1.SelectedNode.Parent) Then
                c = deumanizzaCategoria(AdvTree1.SelectedNode.Text)
            Else
                c = deumanizzaCategoria(AdvTree1.SelectedNode.Parent.Text)
            End If
        Else
            c = categoria
        End If

        ' The new phrase starts with placeholder text and code. The edit panel is then opened on
        ' it so the user can replace them.
        Dim nf As New gestoreTestiSqlCe.elementoFrase
        nf.testo = "Nuova frase"
        nf.protetto = False
        nf.preferito = False
        nf.codice = "N0001"
        nf.categoria = c
        ' The wrapper returns 0 if the insert throws, so Mostra then selects nothing.
        Dim id = inserisciFrase(nf)
        CaricaTesti(txtRicerca.Text <> "")
        ' No favourites flag is passed, so the list is rebuilt without the favourites filter even
        ' if btnFiltraPreferiti stays checked.
        Mostra(id, categoria:=categoria)

        PanelAnteprima.BringToFront()
        PanelAnteprima.Visible = True
        txtTesto.Focus()

    End Sub

    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next
        ' Category nodes carry no Tag. The resulting error inside mostraVoce is swallowed, and
        ' ultimoNodo is still updated.
        Dim el As gestoreTestiSqlCe.elementoFrase = e.Node.Tag
        mostraVoce(el)
        ultimoNodo = e.Node
    End Sub

    Private Sub Modifica()
        On Error Resume Next
        ' Copies the panel fields into the selected node's phrase before saving it. Err is cleared
        ' so that only an error raised by aggiornaElemento is seen on the next check.
        Dim l As gestoreTestiSqlCe.elementoFrase = ultimoNodo.Tag
        l.testo = txtTesto.Text
        l.codice = txtCodice.Text
        Err.Clear()
        aggiornaElemento(l)
        ' aggiornaElemento has already shown the error and rethrown it. Exiting here skips the
        ' reload and leaves Modificato set.
        If Err.Number <> 0 Then Exit Sub
        Modificato = False
        CaricaTesti(txtRicerca.Text <> "")
        Mostra(l.ID, btnFiltraPreferiti.Checked, categoria)
    End Sub


    Private Sub txtTesto_TextChanged(sender As Object, e As EventArgs) Handles txtTesto.TextChanged
        If ignoraEventiChanged Then Exit Sub
        Modificato = True
    End Sub

    Private Sub txtCodice_TextChanged(sender As Object, e As EventArgs) Handles txtCodice.TextChanged
        If ignoraEventiChanged Then Exit Sub
        Modificato = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        PanelAnteprima.Visible = False
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Modifica()
        PanelAnteprima.Visible = False
    End Sub

    Private Sub PanelAnteprima_VisibleChanged(sender As Object, e As EventArgs) Handles PanelAnteprima.VisibleChanged
        ' Picking a phrase is blocked while the edit panel is open, so a half-edited text cannot
        ' be returned.
        btnSeleziona.Enabled = Not PanelAnteprima.Visible
    End Sub

    Private Sub frmArchivioTestiNew_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The form cannot close while the edit panel is visible. The user must confirm with btnOK
        ' or cancel with btnAnnulla first.
        If PanelAnteprima.Visible Then
            MsgBox("Concludi la modifica", MsgBoxStyle.Information, "Attenzione")
            e.Cancel = True
            Exit Sub
        End If

    End Sub


    Private Sub AdvTree1_DoubleClick(sender As Object, e As EventArgs) Handles AdvTree1.DoubleClick
        ' The double-click opens the edit panel only for phrase nodes, not for category nodes.
        If IsNothing(AdvTree1.SelectedNode) OrElse IsNothing(AdvTree1.SelectedNode.Tag) Then Exit Sub
        PanelAnteprima.Visible = True
        PanelAnteprima.BringToFront()
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        On Error Resume Next
        ' Delete, edit and duplicate are enabled only when a phrase node is selected. With no
        ' selection, the error is swallowed and the items keep their previous state.
        Dim abilita As Boolean = Not IsNothing(AdvTree1.SelectedNode.Tag)
        ELiminaToolStripMenuItem.Enabled = abilita
        ModificaToolStripMenuItem.Enabled = abilita
        DuplicaToolStripMenuItem.Enabled = abilita
    End Sub

#Region "procedure interne"

    Private Sub InitForm()


    End Sub

    Sub New_Load()


    End Sub

    Private Sub Mostra()


    End Sub

    Private Sub Registra()

    End Sub

    Private Sub inizializzaInterfaccia()
        ' Drag and drop is enabled on the tree, while cell editing and column resizing or
        ' reordering are disabled, so text is changed only through the edit panel.
        helper.advTree_SistemaColori(AdvTree1, True, False, 3)
        AdvTree1.GridRowLines = False
        AdvTree1.DragDropEnabled = True
        AdvTree1.CellEdit = False
        AdvTree1.AllowUserToResizeColumns = False
        AdvTree1.AllowUserToReorderColumns = False
        AdvTree1.AllowExternalDrop = True

        AdvTree1.Columns.Add(New DevComponents.AdvTree.ColumnHeader("PERCORSO"))
        AdvTree1.Columns(0).Width.AutoSize = False
        ' PERCORSO is fixed at 100 pixels. FRASE takes the rest of the tree width minus the
        ' vertical scrollbar and a 4 pixel margin.
        AdvTree1.Columns(0).Width.Absolute = 100
        AdvTree1.Columns.Add(New DevComponents.AdvTree.ColumnHeader("FRASE"))
        AdvTree1.Columns(1).Width.AutoSize = False

        AdvTree1.Columns(1).Width.Absolute = AdvTree1.Width - AdvTree1.Columns(0).Width.Absolute - SystemInformation.VerticalScrollBarWidth - 4
        AdvTree1.ContextMenuStrip = Me.ContextMenuStrip1

        AdvTree1.ColumnsBackgroundStyle.MarginTop = 0
        AdvTree1.ColumnsBackgroundStyle.MarginBottom = 0

        AdvTree1.GridRowLines = False
        AdvTree1.GridColumnLines = False

        AdvTree1.ColumnsBackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        AdvTree1.ColumnsBackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None

        AdvTree1.NodeSpacing = 4

        btnSeleziona.Visible = Not chiamatoDaArchivio
        ' btnPreferito starts hidden, and the favourites filter starts off with its disabled icon.
        btnPreferito.Visible = False


        btnFiltraPreferiti.Checked = False
        btnFiltraPreferiti.Image = My.Resources.FavoriteStar_24_dis

        ' The edit panel starts hidden, which also enables btnSeleziona through
        ' PanelAnteprima_VisibleChanged.
        PanelAnteprima.Visible = False


    End Sub

    Private Sub sistemaColonne()
        On Error Resume Next
        ' Skips the resize when no columns have been added yet.
        If AdvTree1.Columns.Count = 0 Then Exit Sub


        ' Recomputes the FRASE width from the current tree width. For a 600 pixel tree with a 17
        ' pixel scrollbar, the result is 600 - 100 - 17 = 483.
        AdvTree1.Columns(1).Width.Absolute = AdvTree1.Width - AdvTree1.Columns(0).Width.Absolute - SystemInformation.VerticalScrollBarWidth

    End Sub


    Private Sub inizializzaStruttureDati()

        gestoreArchivio = New gestoreTestiSqlCe
        ' Creates the archive before anything tries to read it, so the first CaricaTesti finds a
        ' store.
        If gestoreArchivio.esisteArchivioTesti = False Then
            gestoreArchivio.creaArchivio()
        End If
        dictFrasi = New Dictionary(Of Integer, gestoreTestiSqlCe.elementoFrase)
        Modificato = False
        categoria = ""
        FraseSelezionata = ""
    End Sub

    Private Sub espandiNodoCategoria(categoria As String)
        On Error Resume Next
        If categoria = "" Then Exit Sub

        For Each n As DevComponents.AdvTree.Node In AdvTree1.Nodes
            ' Compares the node's label with the display label of the category, found by passing
            ' the upper-cased code through categoriaUmanizzata.
            If n.Text.ToUpper = categoriaUmanizzata(categoria.ToUpper) Then
                n.Expanded = True
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from dictFrasi in the dictionary's enumeration order. Each phrase is
    ''' added either under a category node or, when categoria is set, at root level. A phrase whose
    ''' ID equals idSelezionato is selected and its category expanded.
    ''' </summary>
    Private Sub Mostra(Optional idSelezionato As Integer = -1,
                           Optional soloPreferiti As Boolean = False,
                           Optional categoria As String = "")

        On Error Resume Next
        AdvTree1.ClearAndDisposeAllNodes()
        ' Any search text makes every category node expand, so the matches are visible at once.
        Dim filtro As Boolean = txtRicerca.Text <> ""
        Dim cl As String = ""
        Dim Cnucleo As DevComponents.AdvTree.Node
        Dim NElemento As DevComponents.AdvTree.Node
        Dim Alt As Boolean = False

        For Each f In dictFrasi
            If categoria = "" Then
                ' A new category node is looked for only when the category changes from the
                ' previous phrase. FindNodeByName reuses a node created earlier, so the same
                ' category arriving twice non-consecutively still gives a single node.
                If cl <> f.Value.categoria Then
                    Dim c = AdvTree1.FindNodeByName(f.Value.categoria)
                    If c Is Nothing Then
                        c = New DevComponents.AdvTree.Node
                        c.Text = categoriaUmanizzata(f.Value.categoria)
                        c.Tag = Nothing
                        c.Style = stile
                        ' The node's Name keeps the stored code while its Text shows the label.
                        ' Two codes with the same label therefore give two nodes with identical
                        ' text.
                        c.Name = f.Value.categoria
                        AdvTree1.Nodes.Add(c)
                    End If
                    If filtro Then
                        c.Expanded = True
                    End If
                    Cnucleo = c
                    ' Row shading restarts for each category. The first phrase gets stileScuro,
                    ' the second stile, and so on.
                    Alt = False
                    cl = f.Value.categoria
                End If

                ' The favourites filter is applied after the category node is created, so a
                ' category without favourites still appears as an empty node.
                If soloPreferiti = True And f.Value.preferito = False Then Continue For

                NElemento = New DevComponents.AdvTree.Node
                NElemento.Text = f.Value.codice
                NElemento.Style = stile
                NElemento.Tag = f.Value
                NElemento.Tooltip = "Doppio click per impostare come preferito"
                If f.Value.preferito Then
                    NElemento.Image = My.Resources.FavoriteStar_16x16

                Else
                    NElemento.Image = Nothing

                End If
                NElemento.Cells.Add(New DevComponents.AdvTree.Cell)
                NElemento.Cells(1).Text = f.Value.testo
                NElemento.Cells(1).Tooltip = f.Value.testo
                If Alt Then
                    NElemento.Style = stile
                Else
                    NElemento.Style = stileScuro
                End If
                Cnucleo.Nodes.Add(NElemento)
                If idSelezionato = f.Value.ID Then
                    Cnucleo.Expanded = True
                    AdvTree1.SelectedNode = NElemento
                End If

            Else
                ' Category matching ignores case. For example, a categoria of "gen" keeps phrases
                ' stored as "GEN".
                If categoria.ToUpper <> f.Value.categoria.ToUpper Then Continue For

                If soloPreferiti = True And f.Value.preferito = False Then Continue For

                NElemento = New DevComponents.AdvTree.Node
                NElemento.Text = f.Value.codice
                NElemento.Tag = f.Value
                NElemento.Tooltip = "Doppio click per impostare come preferito"
                If f.Value.preferito Then
                    NElemento.Image = My.Resources.FavoriteStar_16x16

                Else
                    NElemento.Image = Nothing

                End If
                NElemento.Cells.Add(New DevComponents.AdvTree.Cell)
                NElemento.Cells(1).Text = f.Value.testo
                NElemento.Cells(1).Tooltip = f.Value.testo
                If Alt Then
                    NElemento.Style = stile
                Else
                    NElemento.Style = stileScuro
                End If
                AdvTree1.Nodes.Add(NElemento)
                If idSelezionato = f.Value.ID Then
                    NElemento.Expanded = True
                    AdvTree1.SelectedNode = NElemento
                End If


            End If

            ' Reached only by phrases that were actually added, because Continue For skips it.
            ' Skipped phrases therefore do not break the alternation.
            Alt = Not Alt

        Next

        ' With nothing to select, the panel is hidden and emptied so that it does not show a
        ' phrase that is no longer selected.
        If idSelezionato = -1 Then disabilitaPannelloAnteprima()
        Modificato = False


    End Sub

    Private Sub disabilitaPannelloAnteprima()
        PanelAnteprima.Visible = False
        txtCodice.Text = ""
        txtTesto.Text = ""
    End Sub


    Private Sub impostaPreferito(id As Integer)
        On Error Resume Next
        gestoreArchivio.rendiFrasePreferita(id)
    End Sub


    ''' <summary>
    ''' Shows the failure and rethrows it so that Modifica can detect it through Err and skip the
    ''' reload.
    ''' </summary>
    Private Sub aggiornaElemento(elemento As gestoreTestiSqlCe.elementoFrase)
        Try
            gestoreArchivio.modificaFrase(elemento)
        Catch ex As Exception
            MsgBox("Impossibile salvare la frase: " & ex.Message, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the cache from a fresh gestoreTestiSqlCe, filtered by the current categoria and, if
    ''' ConRicerca is set, by the search text.
    ''' </summary>
    Private Sub CaricaTesti(ConRicerca As Boolean)
        On Error Resume Next
        Dim g As New gestoreTestiSqlCe
        dictFrasi.Clear()
        For Each f In g.recuperaFrasi(categoria, IIf(ConRicerca, txtRicerca.Text, ""))

            ' If an ID appears twice, Dictionary.Add throws, On Error Resume Next moves on, and
            ' the first phrase with that ID is kept.
            dictFrasi.Add(f.ID, f)
        Next
    End Sub

    Private Sub mostraVoce(elemento As gestoreTestiSqlCe.elementoFrase)

        ignoraEventiChanged = True

        ' The star icon reflects the phrase's favourite flag before the text fields are filled.
        If elemento.preferito Then
            btnPreferito.Image = My.Resources.preferiti2_16
        Else
            btnPreferito.Image = My.Resources.preferiti_16
        End If

        txtCodice.Text = elemento.codice
        txtTesto.Text = elemento.testo


        ignoraEventiChanged = False

    End Sub

    Private Function inserisciFrase(elemento As gestoreTestiSqlCe.elementoFrase) As Integer
        ' If the archive call throws, Return is skipped and the function yields its default of 0.
        ' The same pattern makes eliminaElemento yield False.
        On Error Resume Next
        Return gestoreArchivio.inserisciFrase(elemento)
    End Function

    Private Function eliminaElemento(elemento As gestoreTestiSqlCe.elementoFrase) As Boolean
        On Error Resume Next
        Return gestoreArchivio.eliminaFrase(elemento.ID)
    End Function

    ''' <summary>
    ''' Maps a stored category code to its display label, ignoring the case of the code. An unknown
    ''' code comes back unchanged, so it is shown as is.
    ''' </summary>
    Private Function categoriaUmanizzata(categoria As String)
        Select Case categoria.ToUpper
            Case "TIP"
                Return "Tipologia"
            Case "GEN"
                Return "Sistemi di generazione"
            Case "TER"
                Return "Sistemi di termoregolazione"
            Case "CON"
                Return "Sistemi di contabilizzazione"
            Case "DIS"
                Return "Sistemi di distribuzione del vettore termico"
            Case "VEN"
                Return "Sistemi di ventilazione forzata"
            Case "ACC"
                Return "Sistemi di accumulo termico"
            Case "PROACS"
                Return "Sistemi di produzione ACS"
            Case "DISACS"
                Return "Sistemi di distribuzione ACS"

            ' Lower-case codes are upper-cased so that they match the upper-cased input of the
            ' Select.
            Case "centralinareg".ToUpper
                Return "Centralina climatica"
            Case "condevac".ToUpper
                Return "Condotti di evacuazione"
            Case "deroghenorma".ToUpper
                Return "Deroghe alla normativa vigente"
            Case "descappcontzonaacs".ToUpper
                Return "Descrizione dispositivo contabilizzazione ACS"
            Case "descappcontzonacest".ToUpper
                Return "Descrizione dispositivo contabilizzazione climatizz. estiva"
            Case "descappcontzonacinv".ToUpper
                Return "Descrizione dispositivo contabilizzazione climatizz. Invernale"
            Case "desccont".ToUpper
                Return "Descrizione non utilizzo sistemi di contabilizzazione"
            Case "descimpren".ToUpper
                Return "Descrizione impianti alimentati da fonti rinnovabili"
            Case "descmisener".ToUpper
                Return "Descrizione misuratori d'energia"
            Case "descnorifl".ToUpper
                Return "Descrizione non utilizzo dei materiali riflettenti"
            Case "descrifl".ToUpper
                Return "Descrizione materiali ad elevata riflettenza solare"
            Case "descrizioneedificio2".ToUpper
                Return "Descrizione edificio"
            Case "descsistcomp".ToUpper
                Return "Descrizione non utilizzo sistemi di compensazione climatica"
            Case "desctecnpass".ToUpper
                Return "Descrizione non utilizzo tecnologie di climatizzazione passiva"
            Case "durezacqua".ToUpper
                Return "Durezza dell’acqua di alimentazione dei generatori di calore"
            Case "filtrosicur".ToUpper
                Return "Filtro di sicurezza"
            Case "gestimpterm".ToUpper
                Return "Sistema di gestione dell'impianto termico"
            Case "intcol".ToUpper
                Return "Tipo e alimentazione dell'impianto"
            Case "minasc".ToUpper
                Return "Livello minimo di efficienza motori elettrici ascensori e scale mobili"
            ' These five codes share their labels with ACC, DISACS, DIS, PROACS and VEN.
            ' Converting the label back with deumanizzaCategoria therefore yields the short code,
            ' not these codes.
            Case "sistaccterm".ToUpper
                Return "Sistemi di accumulo termico"
            Case "sistdistacs".ToUpper
                Return "Sistemi di distribuzione ACS"
            Case "sistdistimp".ToUpper
                Return "Sistemi di distribuzione del vettore termico"
            Case "sistprodacs".ToUpper
                Return "Sistemi di produzione ACS"
            Case "sistventforz".ToUpper
                Return "Sistemi di ventilazione forzata"
            Case "tipoinstalcolfot".ToUpper
                Return "Descrizione installazione dei pannelli"
            Case "tiposupcol".ToUpper
                Return "Descrizione tipo supporto del collettore"
            Case "tiposupcolfot".ToUpper
                Return "Descrizione tipo supporto pannelli"
            Case "tratcondh2o".ToUpper
                Return "Trattamento di condizionamento chimico per l’acqua"

            Case "trattacqua".ToUpper
                Return "Descrizione  sistemi di trattamento dell'acqua"

            Case Else
                Return categoria
        End Select

    End Function

    ''' <summary>
    ''' Inverse of categoriaUmanizzata, matching the label ignoring case. The nine short codes come
    ''' back in upper case and the others in lower case, exactly as written in categoriaUmanizzata.
    ''' Unknown text is returned unchanged.
    ''' </summary>
    Private Function deumanizzaCategoria(testo As String)
        Select Case testo.ToUpper
            Case "TIPOLOGIA"
                Return "TIP"
            Case "SISTEMI DI GENERAZIONE"
                Return "GEN"
            Case "SISTEMI DI TERMOREGOLAZIONE"
                Return "TER"
            Case "SISTEMI DI CONTABILIZZAZIONE"
                Return "CON"
            Case "SISTEMI DI DISTRIBUZIONE DEL VETTORE TERMICO"
                Return "DIS"
            Case "SISTEMI DI VENTILAZIONE FORZATA"
                Return "VEN"
            Case "SISTEMI DI ACCUMULO TERMICO"
                Return "ACC"
            Case "SISTEMI DI PRODUZIONE ACS"
                Return "PROACS"
            Case "SISTEMI DI DISTRIBUZIONE ACS"
                Return "DISACS"

            Case "CENTRALINA CLIMATICA"
                Return "centralinareg"
            Case "CONDOTTI DI EVACUAZIONE"
                Return "condevac"
            Case "DEROGHE ALLA NORMATIVA VIGENTE"
                Return "deroghenorma"
            Case "DESCRIZIONE DISPOSITIVO CONTABILIZZAZIONE ACS"
                Return "descappcontzonaacs"
            Case "DESCRIZIONE DISPOSITIVO CONTABILIZZAZIONE CLIMATIZZ. ESTIVA"
                Return "descappcontzonacest"
            Case "DESCRIZIONE DISPOSITIVO CONTABILIZZAZIONE CLIMATIZZ. INVERNALE"
                Return "descappcontzonacinv"
            Case "DESCRIZIONE NON UTILIZZO SISTEMI DI CONTABILIZZAZIONE"
                Return "desccont"
            Case "DESCRIZIONE IMPIANTI ALIMENTATI DA FONTI RINNOVABILI"
                Return "descimpren"
            Case "DESCRIZIONE MISURATORI D'ENERGIA"
                Return "descmisener"
            Case "DESCRIZIONE NON UTILIZZO DEI MATERIALI RIFLETTENTI"
                Return "descnorifl"
            Case "DESCRIZIONE MATERIALI AD ELEVATA RIFLETTENZA SOLARE"
                Return "descrifl"
            Case "DESCRIZIONE EDIFICIO"
                Return "descrizioneedificio2"
            Case "DESCRIZIONE NON UTILIZZO SISTEMI DI COMPENSAZIONE CLIMATICA"
                Return "descsistcomp"
            Case "DESCRIZIONE NON UTILIZZO TECNOLOGIE DI CLIMATIZZAZIONE PASSIVA"
                Return "desctecnpass"
            ' The label must match categoriaUmanizzata character for character, including the
            ' typographic apostrophe here and the double space in the trattacqua label, or the
            ' text falls through to Case Else.
            Case "DUREZZA DELL’ACQUA DI ALIMENTAZIONE DEI GENERATORI DI CALORE"
                Return "durezacqua"
            Case "FILTRO DI SICUREZZA"
                Return "filtrosicur"
            Case "SISTEMA DI GESTIONE DELL'IMPIANTO TERMICO"
                Return "gestimpterm"
            Case "TIPO E ALIMENTAZIONE DELL'IMPIANTO"
                Return "intcol"
            Case "LIVELLO MINIMO DI EFFICIENZA MOTORI ELETTRICI ASCENSORI E SCALE MOBILI"
                Return "minasc"
            Case "DESCRIZIONE INSTALLAZIONE DEI PANNELLI"
                Return "tipoinstalcolfot"
            Case "DESCRIZIONE TIPO SUPPORTO DEL COLLETTORE"
                Return "tiposupcol"
            Case "DESCRIZIONE TIPO SUPPORTO PANNELLI"
                Return "tiposupcolfot"
            Case "TRATTAMENTO DI CONDIZIONAMENTO CHIMICO PER L’ACQUA"
                Return "tratcondh2o"
            Case "DESCRIZIONE  SISTEMI DI TRATTAMENTO DELL'ACQUA"
                Return "trattacqua"
            Case Else
                Return testo
        End Select

    End Function

#End Region

 
End Class
