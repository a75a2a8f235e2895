' Shows a searchable tree of Generatore records for the caller to pick one. The caller sets the
' filter fields, then calls new_load. new_load loads the collection (cached between calls), keeps
' only records matching sistemagenerazione and the fluid and condensing flags, and groups them
' under one top-level node per Marca. Column set and headers depend on the generation system.
' Double-click or Enter on a record stores its Id in id and raises Selezionato, so handlers should
' read id from the sender.
Imports System.Windows
Imports TERMOLOG.Archivi.Elementi

Public Class ctrArchivio_Generatori_Seleziona
    Public Event Selezionato As SelezionatoEventHandler
    ''' <summary>
    ''' Holds the Id of the last chosen record, and is written just before Selezionato is raised.
    ''' </summary>
    Public id As Integer

    ''' <summary>
    ''' Filter flags read only by new_load, so they must be set before it is called: acqua or aria
    ''' False drops records with that fluid, and condensazione True drops standard-type records.
    ''' </summary>
    Public acqua As Boolean
    Public condensazione As Boolean
    Public aria As Boolean
    Public serveH As Boolean
    Public serveC As Boolean
    Public serveW As Boolean
    ''' <summary>
    ''' Records whose SistemaGenerazione differs from this value are never listed; it also picks the
    ''' column layout.
    ''' </summary>
    Public sistemagenerazione As Generatore.E_SISTEMA_GENERAZIONE

    ''' <summary>
    ''' Cached between calls to new_load, so repeated loads with an empty search box reuse it
    ''' instead of querying again.
    ''' </summary>
    Private pGeneratori As clCollezioneGeneratori
    Public Delegate Sub SelezionatoEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Sub initForm()

        If DesignMode Then Exit Sub
        TERMOLOG.Archivi.helper.AdvTree_SistemaColori(AdvTree1, True, False, 3)

    End Sub

    Public Sub new_load()

        ' Any failing statement in this method is skipped and execution goes on with the next one.
        On Error Resume Next

        initForm()
        ' The database is queried only when nothing is cached yet or a search text is present, and
        ' the search text is passed as the filter.
        If pGeneratori Is Nothing OrElse pGeneratori.Count = 0 OrElse txtCerca.Text <> "" Then
            pGeneratori = New clCollezioneGeneratori
            pGeneratori.retrieveFromDBFast(TERMOLOG.Strumenti.Programma.Nome_db(), txtCerca.Text, clCollezioneGeneratori.E_SORT.MODELLO, False, False)

        End If
        Dim bmp As Bitmap = My.Resources.Resources.generica_TV
        ' When the resource bitmap is available it becomes the icon for non-favourite records.
        Dim grayscale As Boolean = bmp IsNot Nothing
        Dim Node As DevComponents.AdvTree.Node
        Dim SottoNode As DevComponents.AdvTree.Node
        Dim nRow As Integer
        ' Utilizzo is used directly as an index here, so it must be between 0 and 5.
        Dim utilizzoVet() As String = {"H", "W", " H W", "C", "H C", "H W C"}
        Dim stileNode As New DevComponents.DotNetBar.ElementStyle(System.Drawing.Color.Black)

        Dim stili As New DevComponents.DotNetBar.ElementStyle(System.Drawing.Color.Black) 'elemento combustibile
        stili.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!)
        stili.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center

        Dim stili2 As New DevComponents.DotNetBar.ElementStyle(System.Drawing.Color.Black) 'elemento potenza
        stili2.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!)
        stili2.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

        Dim stili3 As New DevComponents.DotNetBar.ElementStyle(System.Drawing.Color.Black) 'elemento servizi
        stili3.Font = New System.Drawing.Font("Segoe UI Symbol", 12.0!)
        stili3.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center


        ' Expansion state and names of the current top-level nodes are saved before clearing, so
        ' the brand groups can be reopened after the rebuild.
        Dim nodes As New List(Of Boolean)
        Dim noNames As New List(Of String)

        For i = 0 To AdvTree1.Nodes.Count - 1
            nodes.Add(AdvTree1.Nodes(i).Expanded)
            noNames.Add(AdvTree1.Nodes(i).Name)
        Next
        ' For heat pumps the three factor columns replace combustibile, servizi, fluido and
        ' potenza.
        Dim nascosti As Boolean = (sistemagenerazione = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE)
        ' The tipo column is shown only for these three systems.
        Dim condensa As Boolean = (sistemagenerazione = Generatore.E_SISTEMA_GENERAZIONE.ARIACALDA Or sistemagenerazione = Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE Or sistemagenerazione = Generatore.E_SISTEMA_GENERAZIONE.SCALDAACQUAGAS)
        AdvTree1.BeginUpdate()
        AdvTree1.ClearAndDisposeAllNodes()

        For Each eleGen As Generatore In pGeneratori
            If eleGen.SistemaGenerazione <> sistemagenerazione Then
                Continue For

            End If

            If acqua = False AndAlso eleGen.Fluido = Generatore.E_FLUIDO.acqua Then
                Continue For
            End If

            If aria = False AndAlso eleGen.Fluido = Generatore.E_FLUIDO.aria Then
                Continue For
            End If

            If condensazione And eleGen.Tipo = Generatore.E_TIPO_STD_COND.standard Then

                Continue For
            End If
            Node = New DevComponents.AdvTree.Node
            nRow = nRow + 1
            Node.Text = String.Concat(eleGen.Marca, " ", eleGen.Nome).Trim
            ' The C prefix keeps record node names distinct from the brand node names searched
            ' below.
            Node.Name = "C" & eleGen.Id.ToString
            Node.Style = stileNode

            If nascosti Then
                Node.Cells.Add(New DevComponents.AdvTree.Cell(eleGen.fpren.ToString("N5")))
                Node.Cells(Node.Cells.Count - 1).StyleNormal = stili2
                Node.Cells.Add(New DevComponents.AdvTree.Cell(eleGen.fpnren.ToString("N5")))
                Node.Cells(Node.Cells.Count - 1).StyleNormal = stili2
                Node.Cells.Add(New DevComponents.AdvTree.Cell(eleGen.kem.ToString("N5")))
                Node.Cells(Node.Cells.Count - 1).StyleNormal = stili2

            Else
                Node.Cells.Add(New DevComponents.AdvTree.Cell(Generatore.Testo_Combustibile(eleGen.Combustibile)))
                Node.Cells(Node.Cells.Count - 1).StyleNormal = stili

                Node.Cells.Add(New DevComponents.AdvTree.Cell(utilizzoVet(eleGen.Utilizzo)))
                Node.Cells(Node.Cells.Count - 1).StyleNormal = stili3

                Node.Cells.Add(New DevComponents.AdvTree.Cell(eleGen.Fluido.ToString.ToLower))
                Node.Cells(Node.Cells.Count - 1).StyleNormal = stili
                ' A zero nominal power is shown as a dash rather than 0,00 kW.
                If eleGen.PotenzaTarga = 0 Then
                    Node.Cells.Add(New DevComponents.AdvTree.Cell("-"))

                Else
                    Node.Cells.Add(New DevComponents.AdvTree.Cell(eleGen.PotenzaTarga.ToString("N2") & " kW"))

                End If
                Node.Cells(Node.Cells.Count - 1).StyleNormal = stili2

                If condensa Then
                    Node.Cells.Add(New DevComponents.AdvTree.Cell(eleGen.Tipo.ToString.ToLower))
                    Node.Cells(Node.Cells.Count - 1).StyleNormal = stili
                End If
            End If
            ' Record nodes carry the numeric Id in Tag, while brand nodes carry a non-numeric
            ' string, so ElementoSelezionato can tell them apart.
            Node.Tag = eleGen.Id
            Node.Tooltip = "Doppio clic per selezionare"
            If eleGen.Preferito Then
                Node.Image = My.Resources.Resources.FavoriteStar_16x16
            Else

                If grayscale Then Node.Image = bmp

            End If
            ' Brand groups are created the first time a Marca appears, so their order follows the
            ' order of the collection.
            SottoNode = AdvTree1.FindNodeByName(eleGen.Marca)
            If SottoNode Is Nothing Then
                Dim NodeMarca As New DevComponents.AdvTree.Node
                NodeMarca.Text = eleGen.Marca
                NodeMarca.Name = eleGen.Marca
                NodeMarca.Image = My.Resources.Resources.Folder_16x16
                NodeMarca.Tag = String.Concat(eleGen.Marca, " {0}")
                AdvTree1.Nodes.Add(NodeMarca)
                SottoNode = NodeMarca
            End If
            SottoNode.Nodes.Add(Node)

        Next

        ' A search expands every group so all matches are visible; otherwise only groups that were
        ' open before and still exist are reopened.
        If txtCerca.Text <> "" Then
            AdvTree1.ExpandAll()
        Else
            For i = 0 To nodes.Count - 1
                If AdvTree1.Nodes.Find(noNames(i), False).Length > 0 Then
                    If nodes(i) Then AdvTree1.Nodes.Find(noNames(i), False)(0).Expand()

                End If

            Next


        End If
        AdvTree1.Columns(1).Width.Absolute = 100
        AdvTree1.Columns(2).Width.Absolute = 80
        AdvTree1.Columns(3).Width.Absolute = 80
        AdvTree1.Columns(4).Width.Absolute = 100
        AdvTree1.Columns(5).Width.Absolute = 120
        AdvTree1.Columns(6).Visible = False
        ' Column 0 takes what is left of the tree width. For example, with a 900-pixel tree, a
        ' 17-pixel scroll bar, seven columns and no tipo column: 883 − 360 − 24 = 499.
        AdvTree1.Columns(0).Width.Absolute = AdvTree1.Width - Forms.SystemInformation.VerticalScrollBarWidth
        If nascosti Then
            AdvTree1.Columns(0).Text = "Gestore e area territoriale"
            AdvTree1.Columns(1).Text = "fp,ren"
            AdvTree1.Columns(2).Text = "fp,nren"
            AdvTree1.Columns(3).Text = "kem"
            AdvTree1.Columns(4).Visible = False
            AdvTree1.Columns(5).Visible = False
            ' Only three extra columns are visible here, so less is subtracted than in the other
            ' layout.
            AdvTree1.Columns(0).Width.Absolute -= 120 * 2 + 20
        Else
            AdvTree1.Columns(0).Text = "marca e modello"
            AdvTree1.Columns(1).Text = "combustibile"
            AdvTree1.Columns(2).Text = "servizi"
            AdvTree1.Columns(3).Text = "fluido"
            AdvTree1.Columns(4).Text = "potenza"
            AdvTree1.Columns(5).Text = "tipo"
            AdvTree1.Columns(5).Visible = condensa
            AdvTree1.Columns(0).Width.Absolute -= 120 * 3
            If condensa Then
                AdvTree1.Columns(0).Width.Absolute -= 120
            End If

        End If
        ' Four pixels per extra column are reserved for column spacing.
        AdvTree1.Columns(0).Width.Absolute -= 4 * (AdvTree1.Columns.Count - 1)
        AdvTree1.EndUpdate()
    End Sub

    Private Sub AdvTree1_DoubleClick(sender As Object, e As EventArgs) Handles AdvTree1.DoubleClick
        On Error Resume Next
        Dim n As Integer = ElementoSelezionato()
        ' Zero (a brand node) and −1 (nothing selected) are ignored, so only record nodes raise
        ' the event.
        If n <= 0 Then Exit Sub
        id = n
        RaiseEvent Selezionato(Me, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Returns the selected node's numeric Tag. It returns 0 when the Tag is not numeric, and shows
    ''' a message and returns −1 when no node is selected.
    ''' </summary>
    Public Function ElementoSelezionato() As Integer
        On Error Resume Next

        Dim Ris As Integer = -1
        If AdvTree1.SelectedNode Is Nothing Then
        Else
            ' A node whose Tag is Nothing makes this line fail, and the error is skipped.
            Dim tg As String = AdvTree1.SelectedNode.Tag.ToString
            If IsNumeric(tg) Then
                Return CInt(tg)
            Else
                Return 0
            End If
        End If
        ' Ris is never changed from −1, so reaching here always leads to the message and −1.
        If Ris > 0 Then Return Ris : Exit Function
        MsgBox(My.Resources.Resources.Seleziona_un_elemento, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        ElementoSelezionato = -1
    End Function

    Private Sub txtCerca_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCerca.KeyDown
        If e.KeyCode = Forms.Keys.Enter Then
            If txtCerca.Focused Then
                ' Clearing the cache forces new_load to query the database with the current search
                ' text.
                pGeneratori = Nothing
                new_load()
            End If
        End If
    End Sub

    Private Sub AdvTree1_KeyDown(sender As Object, e As KeyEventArgs) Handles AdvTree1.KeyDown
        If e.KeyCode = Forms.Keys.Enter Then
            If AdvTree1.SelectedNode IsNot Nothing Then
                ' Enter on a selected node follows the same path as a double click.
                If AdvTree1.Focused Then AdvTree1_DoubleClick(AdvTree1, Nothing)

            End If
        End If
    End Sub

    Private Sub PanelTop_MouseDown(sender As Object, e As Forms.MouseEventArgs) Handles PanelTop.MouseDown
        ' Mouse presses and moves on the top panel are raised as the control's own events, using
        ' coordinates relative to the panel.
        Me.OnMouseDown(e)

    End Sub

    Private Sub PanelTop_MouseMove(sender As Object, e As Forms.MouseEventArgs) Handles PanelTop.MouseMove
        Me.OnMouseMove(e)

    End Sub


End Class
