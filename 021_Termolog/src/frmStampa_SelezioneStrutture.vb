' Lets the user pick which project structures to print, presenting them in a checkbox tree grouped
' under root folders for opaque, precalculated, window, ground-facing and thermal-bridge
' structures. InitForm builds the root folders and reloads a saved selection from the temp folder.
' Mostra, run when the form is shown and again on Enter in the search box, fills each folder from
' the project's structure list. Compila turns the checked leaves into StrutturaDaStampare and
' closes the dialog with OK, so callers read that property after the dialog returns. Each leaf's
' Name ("prefix|id") and Tag (structure type) carry the data that Compila reads back.
Imports System.Data.SqlServerCe
Imports System.DirectoryServices.ActiveDirectory
Imports System.IO
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.Expressions
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.clProprietaProgetto
Public Class frmStampa_SelezioneStrutture
    Inherits RensaTra.LogicalForm

#Region "_Propriet"
    Public Property Modificato() As Boolean
    ''' <summary>
    ''' Keyed by structure type, taken from a leaf's Tag, with the list of checked structure ids for
    ''' that type. When it is empty, Mostra checks every leaf; otherwise a leaf is checked only if
    ''' its id is listed under its type.
    ''' </summary>
    Public Property StrutturaDaStampare As Dictionary(Of Integer, List(Of Integer)) = New Dictionary(Of Integer, List(Of Integer))
#End Region
    ''' <summary>
    ''' Must be set before InitForm runs, because InitForm reads it to decide which root folders to
    ''' create.
    ''' </summary>
    Private ModalitàFEM As Boolean = False
    ''' <summary>
    ''' When True, Mostra lists every thermal bridge whatever its FEM flag.
    ''' </summary>
    Private nonFiltrareFEM As Boolean = False
    Public Sub New(Optional modalitàFEM As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ModalitàFEM = modalitàFEM
        InitForm()
    End Sub
    ''' <summary>
    ''' The title overload leaves ModalitàFEM False and by default shows all thermal bridges, FEM or
    ''' not.
    ''' </summary>
    Public Sub New(titolo As String, Optional nonFiltrareFEM As Boolean = True)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.nonFiltrareFEM = nonFiltrareFEM
        InitForm()
        Me.Text = titolo
        Me.btnCompila.Text = "Compila Tabella"
        ' Widening by 45 and moving left by 45 keeps the button's right edge in place while making
        ' room for the longer caption.
        Me.btnCompila.Width = Me.btnCompila.Width + 45
        Me.btnCompila.Left = Me.btnCompila.Left - 45
        Me.btnCompila.RecalcLayout()
    End Sub
#Region "_Eventi"
    Private Sub frmStampa_SelezioneStrutture_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Mostra()
    End Sub

    Private Sub frmPrestampaSopralluoghi_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
        ' Ctrl+B moves the cursor to the search box.
        If e.KeyCode = Keys.B AndAlso e.Modifiers = Keys.Control Then
            Me.txtFind.Focus()
        End If

    End Sub
    Private Sub ButtonX6_Click(sender As Object, e As EventArgs) Handles btnCompila.Click
        Compila()
    End Sub
    ''' <summary>
    ''' Each button toggles a root folder by position, not by name. Root order is O, P, F, then T if
    ''' present, then B. So index 3 is the ground folder when it exists and the bridge folder
    ''' otherwise. In FEM mode only one root exists, and On Error Resume Next silently skips the
    ''' missing indices.
    ''' </summary>
    Private Sub ButtonItem1_CheckedChanged(sender As Object, e As EventArgs) Handles ButtonItem1.CheckedChanged, ButtonItem2.CheckedChanged, ButtonItem3.CheckedChanged, ButtonItem4.CheckedChanged
        On Error Resume Next
        If AdvTree1.Nodes.Count = 0 Then Exit Sub
        AdvTree1.Nodes(0).Visible = ButtonItem1.Checked
        AdvTree1.Nodes(1).Visible = ButtonItem2.Checked
        AdvTree1.Nodes(2).Visible = ButtonItem3.Checked
        AdvTree1.Nodes(3).Visible = ButtonItem4.Checked

    End Sub
    Private Sub txtFind_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFind.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter rebuilds the leaves so the search filter is applied.
            Mostra()
        End If
        If e.KeyCode = Keys.B AndAlso e.Modifiers = Keys.Control Then
            Me.txtFind.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

    End Sub
    Private Sub btnComprimiTutto_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        AdvTree1.CollapseAll()

    End Sub

    Private Sub btnEspandiSoloSelezione_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        If Not AdvTree1.SelectedNode.Expanded Then
            AdvTree1.SelectedNode.Expand()
            AdvTree1.SelectedNode.EnsureVisible()
        Else
            AdvTree1.SelectedNode.Collapse()
            AdvTree1.SelectedNode.EnsureVisible()
        End If

    End Sub
    Private Sub btnEspandiTutto_Click(sender As Object, e As EventArgs) Handles ButtonX3.Click
        AdvTree1.ExpandAll()

    End Sub

    Private Sub ButtonX4_Click(sender As Object, e As EventArgs) Handles ButtonX4.Click, ButtonX5.Click
        ' ButtonX4 checks everything and ButtonX5 (the other handled button) clears everything.
        SelezionaTutto(sender Is ButtonX4)
    End Sub
    Private Sub Compila()
        On Error Resume Next
        ' The dictionary is rebuilt from scratch, so the result reflects only the tree's current
        ' state.
        Me.StrutturaDaStampare.Clear()

        Dim id As Integer
        Dim tipo As Integer

        For i = 0 To AdvTree1.Nodes.Count - 1
            For j = 0 To AdvTree1.Nodes(i).Nodes.Count - 1
                ' Root folders hold Tag 0, and only second-level leaves are read. A leaf's Tag is
                ' its structure type.
                tipo = AdvTree1.Nodes(i).Nodes(j).Tag

                ' Each type present in the tree gets a key even when none of its leaves is
                ' checked, giving an empty list for that type.
                If Not StrutturaDaStampare.ContainsKey(tipo) Then
                    StrutturaDaStampare.Add(tipo, New List(Of Integer))
                End If

                ' Leaf names have the form "prefix|id". For example "B|12" yields id 12, which
                ' goes under the leaf's type only if it is checked.
                id = AdvTree1.Nodes(i).Nodes(j).Name.Split("|"c)(1)
                If AdvTree1.Nodes(i).Nodes(j).Checked Then StrutturaDaStampare(tipo).Add(id)

            Next j
        Next i


        Registra()

        'Conferma
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub


    Private Sub AdvTree1_AfterCheck(sender As Object, e As AdvTreeCellEventArgs) Handles AdvTree1.AfterCheck
        On Error Resume Next
        ' Tag "A" works as a re-entrancy guard. CheckNodi changes Checked on child nodes, which
        ' can raise AfterCheck again, and the guard stops that from recursing back into this
        ' handler.
        If AdvTree1.Tag = "A" Then Exit Sub
        AdvTree1.Tag = "A"

        AdvTree1.BeginUpdate()
        If e.Cell.Checked Then
            ' e.Cell.Parent is the node whose checkbox changed. Checking a folder cascades its
            ' state to all of its leaves, while a leaf has no children and affects only itself.
            CheckNodi(e.Cell.Parent, True)
        Else
            CheckNodi(e.Cell.Parent, False)
        End If
        AdvTree1.EndUpdate()
        AdvTree1.Tag = ""

    End Sub
    Private Sub SelezionaTutto(ByVal valore As Boolean)

        ' Walks only two levels, roots and their direct leaves, which is the whole depth Mostra
        ' builds.
        For i As Integer = 0 To AdvTree1.Nodes.Count - 1
            AdvTree1.Nodes(i).Checked = valore

            If Not IsNothing(AdvTree1.Nodes(i).Nodes) Then
                For k As Integer = 0 To AdvTree1.Nodes(i).Nodes.Count - 1
                    AdvTree1.Nodes(i).Nodes(k).Checked = valore

                Next
            End If
        Next


    End Sub
    Private Sub SalvaDizionario()
        On Error Resume Next

        ' Output format is "type:id|id|" repeated with no separator between groups. For example,
        ' types 0 and 3 give "0:1|2|3:4|". CaricaDizionario expects exactly this layout.
        Dim FileName As String = IO.Path.Combine(ClGlobal.folderTemp, "dizionariostrutturedastampare.txt")
        If IO.File.Exists(FileName) Then IO.File.Delete(FileName)

        Dim sb As New Text.StringBuilder
        For Each item In StrutturaDaStampare
            sb.Append(item.Key.ToString)
            sb.Append(":")
            For i = 0 To item.Value.Count - 1
                sb.Append(item.Value(i).ToString)
                sb.Append("|")
            Next
        Next

        IO.File.WriteAllText(FileName, sb.ToString)
    End Sub
    Private Sub CaricaDizionario()
        On Error Resume Next

        Dim FileName As String = IO.Path.Combine(ClGlobal.folderTemp, "dizionariostrutturedastampare.txt")
        If Not IO.File.Exists(FileName) Then Exit Sub

        Dim testo As String
        testo = IO.File.ReadAllText(FileName)

        ' Splitting "0:1|2|3:4|" on ':' gives "0", "1|2|3" and "4|". Every piece after the first
        ' holds the ids of the previous key, and its last '|' field is the next key.
        Dim arrayChiavi As String() = testo.Split(":"c)
        Dim arrayValori As String()
        Dim chiave As Integer
        Dim valore As Integer


        chiave = arrayChiavi(0)
        For i = 1 To arrayChiavi.Length - 1
            arrayValori = arrayChiavi(i).Split("|"c)
            StrutturaDaStampare.Add(chiave, New List(Of Integer))
            ' Stopping at Length - 2 skips the last field, which is the next key (or empty after
            ' the final group). For "1|2|3" this adds 1 and 2 under key 0, then 3 becomes the next
            ' key.
            For j = 0 To arrayValori.Length - 2
                valore = arrayValori(j)
                StrutturaDaStampare(chiave).Add(valore)


            Next
            ' For the final piece "4|" the last field is empty, so the conversion fails. On Error
            ' Resume Next then lets the loop end with 4 already stored under key 3.
            chiave = arrayValori(arrayValori.Length - 1)
        Next

    End Sub
#End Region
#Region "_Metodi"
    Private Sub InitForm()
        On Error Resume Next

        Call helper.advTree_SistemaColori(AdvTree1, True, False, 3)

        Dim nodeOpache As Node
        Dim nodeFinestre As Node
        Dim nodePonti As Node
        Dim nodePrecalcolate As Node


        AdvTree1.BeginUpdate()

        ' In FEM mode only the thermal-bridge folder is created, so the other prefixes have no
        ' root node.
        If Not ModalitàFEM Then

            'STRUTTURE OPACHE
            nodeOpache = New Node("Strutture opache")
            nodeOpache.Tag = 0
            nodeOpache.CheckBoxVisible = True
            ' Root names are the bare prefix plus '|'. Mostra and the selezionaXxx methods find a
            ' folder through FindNodeByName with the same string.
            nodeOpache.Name = "O|" 'id computo
            nodeOpache.Image = My.Resources.Resources.Folder_16x16
            nodeOpache.Checked = True
            AdvTree1.Nodes.Add(nodeOpache)

            'STRUTTURE PRECALCOLATE
            nodePrecalcolate = New Node("Strutture precalcolate")
            nodePrecalcolate.Tag = 0
            nodePrecalcolate.CheckBoxVisible = True
            nodePrecalcolate.Name = "P|" 'id computo
            nodePrecalcolate.Image = My.Resources.Resources.Folder_16x16
            nodePrecalcolate.Checked = True
            AdvTree1.Nodes.Add(nodePrecalcolate)

            'FINESTRE
            nodeFinestre = New Node("Finestre")
            nodeFinestre.Tag = 0
            nodeFinestre.CheckBoxVisible = True
            nodeFinestre.Name = "F|" 'id computo
            nodeFinestre.Image = My.Resources.Resources.Folder_16x16
            nodeFinestre.Checked = True
            AdvTree1.Nodes.Add(nodeFinestre)

            ' The ground-facing folder is created only when the project enables that flag. Mostra
            ' checks the same flag before adding such structures.
            If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno Then
                'Pavimento
                Dim nodepavimento As New Node("Strutture verso terreno")
                nodepavimento.Tag = 0
                nodepavimento.CheckBoxVisible = True
                nodepavimento.Name = "T|" 'id computo
                nodepavimento.Image = My.Resources.Resources.Folder_16x16
                nodepavimento.Checked = True
                AdvTree1.Nodes.Add(nodepavimento)

            End If

        End If
        'PONTI TERMICI
        nodePonti = New Node("Ponti termici")
        nodePonti.Tag = 0
        nodePonti.CheckBoxVisible = True
        nodePonti.Name = "B|" 'id computo
        nodePonti.Image = My.Resources.Resources.Folder_16x16
        nodePonti.Checked = True
        AdvTree1.Nodes.Add(nodePonti)

        AdvTree1.EndUpdate()
        ' Loaded after the roots exist so that Mostra, run on Shown, can use the saved selection
        ' to set each leaf's initial check.
        CaricaDizionario()

        ButtonX1.Image = My.Resources.Resources.comprimi_16
        ButtonX2.Image = My.Resources.Resources.espandi_selezione_16
        ButtonX3.Image = My.Resources.Resources.espandi_16
        ButtonX4.Image = My.Resources.Resources.check3
        ButtonX5.Image = My.Resources.Resources.check4
        btnCompila.Image = My.Resources.Resources.esporta_24
    End Sub


    Public Sub New_Load()


    End Sub

    Private Sub Mostra()
        On Error Resume Next

        AdvTree1.BeginUpdate()

        For i As Integer = 0 To Me.AdvTree1.Nodes.Count - 1
            ' Only leaves are cleared, so root folders and their check state survive each rebuild.
            AdvTree1.Nodes(i).Nodes.Clear()
        Next

        Dim nodo As Node
        Dim name_su_tipo As String
        Dim check As Boolean
        Dim id As Integer
        ' The filter is a lowercase substring match on the structure name, and an empty box lets
        ' everything through.
        Dim findText = txtFind.Text.ToLower

        ' The project's structure array is read from index 1 through gb_numStrutture.
        For index = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            With ClGlobal.prog.IstanzaProprieta.gb_Strutture(index)

                ' The check state is decided before the name filter. A leaf hidden by the search
                ' simply isn't created, and its saved state is kept in StrutturaDaStampare.
                If StrutturaDaStampare.Count = 0 Then
                    check = True
                ElseIf StrutturaDaStampare.ContainsKey(.Tipo) AndAlso
                     StrutturaDaStampare(.Tipo).Contains(.id) Then
                    check = True
                Else
                    check = False
                End If
                If findText <> "" AndAlso Not .Nome.ToLower.Contains(findText) Then Continue For

                nodo = New Node(.Nome)
                nodo.Tag = .Tipo

                Select Case .Tipo
                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                        If ModalitàFEM Then Continue For
                        name_su_tipo = "O|"
                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                        If ModalitàFEM Then Continue For
                        name_su_tipo = "F|"
                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                        Dim pt As New PonteTermico
                        pt.RetrieveFromId(ClGlobal.File_DB, .id, False, Nothing)
                        ' Unless nonFiltrareFEM is set, a bridge is listed only when its FEM flag
                        ' matches the form's mode. FEM mode then shows only FEM bridges, and the
                        ' default constructor shows only non-FEM ones.
                        If Not nonFiltrareFEM AndAlso Not ModalitàFEM = pt.FEM Then Continue For

                        If pt.FEM Then
                            Dim zip As Compression.ZipArchive
                            ' The FEM archive is opened from the temp folder using only the
                            ' file-name part of FEM_nomeFile.
                            zip = System.IO.Compression.ZipFile.Open(IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(pt.FEM_nomeFile)), Compression.ZipArchiveMode.Read)
                            ' A bridge whose archive has no report document is still listed and
                            ' checkable. Only its text changes, to say it hasn't been calculated.
                            If Not zip.Entries.Any(Function(x) x.Name = "Relazione_Ponte_termico.doc" OrElse x.Name = "Relazione_Ponte_termico.docx") Then
                                nodo.Text = .Nome & " - Il ponte non è stato calcolato. Non posso stampare"
                            End If

                            zip.Dispose()
                        End If
                        name_su_tipo = "B|"


                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                        If ModalitàFEM Then Continue For
                        name_su_tipo = "P|"
                    Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                        If ModalitàFEM Then Continue For
                        If Not ClGlobal.prog.boolAnalitico_StruttureVersoTerreno Then Continue For
                        name_su_tipo = "T|"
                    ' Unknown structure types are left out of the tree.
                    Case Else
                        Continue For

                End Select

                ' For example, a thermal bridge with id 12 becomes leaf "B|12" under root "B|".
                ' Compila later splits that name to recover 12.
                nodo.Name = name_su_tipo & .id.ToString
                nodo.Image = My.Resources.Resources.generica_TV
                nodo.CheckBoxVisible = True
                nodo.Checked = check

                ' If a type's root folder doesn't exist, FindNodeByName finds nothing. The
                ' resulting error is swallowed and that structure is skipped.
                AdvTree1.FindNodeByName(name_su_tipo).Nodes.Add(nodo)
            End With

        Next

        AdvTree1.ExpandAll()
        AdvTree1.EndUpdate()

    End Sub
    Private Sub selezionaFEMIntervento()
        On Error Resume Next

        Dim nodeFEM As Node = AdvTree1.FindNodeByName("B|")
        Dim id As Integer
        ' Works only on the thermal-bridge folder, the only root present in FEM mode. Each leaf's
        ' check is set to whether that bridge is an object of the intervention.
        For Each sopralluogo As Node In nodeFEM.Nodes
            id = sopralluogo.Name.Split("|"c)(1)
            Dim s As New PonteTermico
            s.RetrieveFromId(ClGlobal.File_DB, id, False, Nothing)
            sopralluogo.Checked = s.StrutturaOggettoIntervento
        Next

    End Sub
    ''' <summary>
    ''' Sets each leaf from the data stored for its structure. Outside certification-only projects,
    ''' a leaf is checked when any of its verification flags or its intervention flag is set. In
    ''' certification-only projects, a leaf follows the intervention flag under SuperBonus and is
    ''' checked otherwise.
    ''' </summary>
    Private Sub selezionaStruttureIntervento()

        'Strutture opache
        Dim nodeStrutture As Node = AdvTree1.FindNodeByName("O|")
        Dim id As Integer
        ' Each folder is tested for Nothing because, depending on mode and project flags, some
        ' roots are never created.
        If Not IsNothing(nodeStrutture) AndAlso Not IsNothing(nodeStrutture.Nodes) Then
            For Each nodo As Node In nodeStrutture.Nodes
                id = nodo.Name.Split("|"c)(1)
                Dim strutturaOpaca As New Opaca
                strutturaOpaca.RetrieveFromId(ClGlobal.File_DB, id, False, Nothing)
                If Not ClGlobal.prog.SoloCERTIFICAZIONE Then
                    ' Opaque structures also count Glaser and phase-shift checks, which the other
                    ' categories don't have.
                    nodo.Checked = (strutturaOpaca.siTrasm OrElse strutturaOpaca.siGlaser OrElse strutturaOpaca.siSfasa OrElse strutturaOpaca.StrutturaOggettoIntervento)
                Else
                    nodo.Checked = If(ClGlobal.prog.SuperBonus, strutturaOpaca.StrutturaOggettoIntervento, True)
                End If
            Next
        End If
        nodeStrutture = AdvTree1.FindNodeByName("P|")
        If Not IsNothing(nodeStrutture) AndAlso Not IsNothing(nodeStrutture.Nodes) Then
            For Each nodo As Node In nodeStrutture.Nodes
                id = nodo.Name.Split("|"c)(1)
                Dim s As New Precalcolata
                s.RetrieveFromId(ClGlobal.File_DB, id, Nothing)
                If Not ClGlobal.prog.SoloCERTIFICAZIONE Then
                    nodo.Checked = (s.siTrasm OrElse s.SiGlaser OrElse s.StrutturaOggettoIntervento)
                Else
                    nodo.Checked = If(ClGlobal.prog.SuperBonus, s.StrutturaOggettoIntervento, True)
                End If
            Next
        End If


        'Finestre
        nodeStrutture = AdvTree1.FindNodeByName("F|")

        If Not IsNothing(nodeStrutture) AndAlso Not IsNothing(nodeStrutture.Nodes) Then
            For Each nodo As Node In nodeStrutture.Nodes
                id = nodo.Name.Split("|"c)(1)
                Dim s As New Finestra
                s.RetrieveFromId(ClGlobal.File_DB, id, Nothing)
                If Not ClGlobal.prog.SoloCERTIFICAZIONE Then
                    nodo.Checked = (s.siTrasm OrElse s.StrutturaOggettoIntervento)
                Else
                    nodo.Checked = If(ClGlobal.prog.SuperBonus, s.StrutturaOggettoIntervento, True)
                End If
            Next
        End If

        'Ponti Termici
        nodeStrutture = AdvTree1.FindNodeByName("B|")
        If Not IsNothing(nodeStrutture) AndAlso Not IsNothing(nodeStrutture.Nodes) Then
            For Each nodo As Node In nodeStrutture.Nodes
                id = nodo.Name.Split("|"c)(1)
                Dim ponte As New PonteTermico
                ponte.RetrieveFromId(ClGlobal.File_DB, id, False, Nothing)
                If Not ClGlobal.prog.SoloCERTIFICAZIONE Then
                    nodo.Checked = ponte.StrutturaOggettoIntervento
                Else
                    nodo.Checked = If(ClGlobal.prog.SuperBonus, ponte.StrutturaOggettoIntervento, True)
                End If
            Next
        End If
        'Pavimenti
        nodeStrutture = AdvTree1.FindNodeByName("T|")
        If Not IsNothing(nodeStrutture) AndAlso Not IsNothing(nodeStrutture.Nodes) Then
            For Each nodo As Node In nodeStrutture.Nodes
                id = nodo.Name.Split("|"c)(1)
                ' Ground structures are built from the project and temp folder and loaded by id
                ' alone, unlike the other types, which read from File_DB.
                Dim s As New Pavimento(ClGlobal.prog, ClGlobal.folderTemp)
                s.RetrieveFromId(id, Nothing)
                If Not ClGlobal.prog.SoloCERTIFICAZIONE Then
                    nodo.Checked = (s.siTrasm OrElse s.StrutturaOggettoIntervento)
                Else
                    nodo.Checked = If(ClGlobal.prog.SuperBonus, s.StrutturaOggettoIntervento, True)
                End If
            Next
        End If

    End Sub
    Private Sub Registra()

    End Sub
    ''' <summary>
    ''' Sets the given node and, recursively, every descendant to the same state.
    ''' </summary>
    Private Sub CheckNodi(nodo As Node, valore As Boolean)
        On Error Resume Next

        nodo.Checked = valore
        If nodo.Nodes.Count > 0 Then
            For i As Integer = 0 To nodo.Nodes.Count - 1
                CheckNodi(nodo.Nodes(i), valore)
            Next
        End If
    End Sub


    Private Sub llSelezionaIntervento_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llSelezionaIntervento.LinkClicked
        ' Chooses the automatic selection that matches the folders the current mode builds.
        If ModalitàFEM Then
            selezionaFEMIntervento()
        Else
            selezionaStruttureIntervento()
        End If
    End Sub
#End Region
End Class
