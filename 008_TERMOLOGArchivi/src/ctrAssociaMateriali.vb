''' <summary>
''' Lets the user link each drawing text in Materiali to a program material, shown as a two-column
''' grid with a material tree beside it. New_Load fills the tree, reads the saved text-to-id links
''' into pDizionarioMateriali and builds the grid. Dropping a tree node on a row sets that row's
''' material, and the delete buttons clear it. Registra writes the grid back into the dictionary and
''' rewrites the links file. The shared GetMateriale reads the same file on its own, without an
''' instance.
''' </summary>
Public Class ctrAssociaMateriali

    ''' <summary>
    ''' True once Mostra has built the rows from Materiali; while it stays true, Mostra only
    ''' rewrites the headers.
    ''' </summary>
    Private Property pFattoMateriali As Boolean
    ''' <summary>
    ''' Maps a drawing text to a material id. It keeps entries for texts not in the current
    ''' Materiali, and all of them are saved again by Registra.
    ''' </summary>
    Private Property pDizionarioMateriali As New Dictionary(Of String, Integer)

    Public Property Modificato As Boolean
    Public Property Colonna1 As String = "Testo disegno"
    Public Property Colonna2 As String = "Materiale TERMOLOG"
    ''' <summary>
    ''' Drawing texts, one per grid row. They are read only when Mostra rebuilds, so the list must
    ''' be filled before New_Load.
    ''' </summary>
    Public Property Materiali As New List(Of String)

    ''' <summary>
    ''' InitForm only shapes the grid and toolbar; no data is shown until New_Load is called.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub


    Private Sub ctrAssociaMateriali_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        On Error Resume Next
        ' Keeps both panels the same width; CInt rounds half to even, so a width of 601 gives 300.
        SplitContainer1.SplitterDistance = CInt(SplitContainer1.Width / 2)
    End Sub

    Private Sub btnAssociazioniStandard_Click(sender As System.Object, e As System.EventArgs) Handles btnAssociazioniStandard.Click
        ' Clearing the flag makes Mostra rebuild every row from the dictionary, dropping any
        ' unsaved edits in the grid.
        pFattoMateriali = False
        Mostra()

    End Sub

    Private Sub btnEliminaTutto_Click(sender As System.Object, e As System.EventArgs) Handles btnEliminaTutto.Click
        On Error Resume Next
        Dim ret As MsgBoxResult
        ret = MsgBox(My.Resources.Elimino_tutti_gli_elementi_del, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione)
        If ret = MsgBoxResult.No Then
            Exit Sub
        End If
        ' Only the text is cleared; the Tag stays, but Registra reads the Tag only for non-empty
        ' text, so these rows are treated as id 0 and their links are removed.
        For n As Integer = 1 To gridMateriali.RowCount
            gridMateriali(n, 2).Text = ""
        Next
    End Sub

    Private Sub btnEliminaRiga_Click(sender As System.Object, e As System.EventArgs) Handles btnEliminaRiga.Click
        On Error Resume Next
        Dim ret As MsgBoxResult
        Dim riga As Integer = gridMateriali.CurrentCell.RowIndex
        ' Row 0 is the header row, so there is nothing to clear.
        If riga <= 0 Then
            Exit Sub
        End If
        ret = MsgBox(My.Resources.Elimino_la_riga_corrente, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione)
        If ret = MsgBoxResult.No Then
            Exit Sub
        End If
        gridMateriali(riga, 2).Text = ""

    End Sub


    Private Sub gridMateriali_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles gridMateriali.KeyDown

        If e.KeyCode = Keys.Delete Then
            ' Going through the button keeps the same confirmation prompt for the Delete key.
            btnEliminaRiga.PerformClick()

        Else

        End If
    End Sub

    Private Sub gridMateriali_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles gridMateriali.DragDrop
        On Error Resume Next
        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            Dim n As DevComponents.AdvTree.Node
            n = e.Data.GetData("DevComponents.AdvTree.Node")
            Dim mat As New Elementi.Materiale
            ' A starred material carries its id negated, so the sign is removed; a Tag of 0 is
            ' not a material and is ignored.
            Dim idmat As Integer = Math.Abs(CInt(n.Tag))
            If idmat > 0 Then
                mat.RetrieveFromId(Strumenti.Programma.Nome_db, idmat, True)
                ' rilevo la posizione della cella
                Dim pos As Point = gridMateriali.PointToClient(New Point(e.X, e.Y))
                Dim riga As Integer
                Dim colonna As Integer
                gridMateriali.PointToRowCol(pos, riga, colonna)
                ' The header row never receives a material; the Tag holds the id that Registra
                ' will save, while the text is only the shown name.
                If riga > 0 Then
                    gridMateriali(riga, 2).Text = mat.Nome
                    gridMateriali(riga, 2).Tag = idmat
                End If
            End If
        End If
    End Sub

    Private Sub gridMateriali_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles gridMateriali.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub gridMateriali_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles gridMateriali.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub InitForm()

        On Error Resume Next

        Strumenti.Griglia.initGriglia(gridMateriali, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Strumenti.Griglia.PulisciGriglia(gridMateriali)
        gridMateriali(0, 1).Text = Colonna1
        gridMateriali(0, 2).Text = Colonna2
        ' Headers are set before the column count; later changes to Colonna1 or Colonna2 appear
        ' only when Mostra rewrites them.
        gridMateriali.ColCount = 2
        gridMateriali.RowCount = 0

        gridMateriali(0, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, System.Drawing.Color.Silver)
        ' Column 2 leaves room for a vertical scroll bar: with bounds of 400 and a 17-pixel bar
        ' the widths are 200 and 181.
        gridMateriali.ColWidths(1) = gridMateriali.GridBounds.Width / 2
        gridMateriali.ColWidths(2) = gridMateriali.GridBounds.Width / 2 - 2 - SystemInformation.VerticalScrollBarWidth

        btnAssociazioniStandard.Image = My.Resources.Edit_16x16_72
        btnEliminaRiga.Image = My.Resources.elimina_16
        btnEliminaTutto.Image = My.Resources.nuovo_

        btnAssociazioniStandard.ToolTipText = "Ripristina le associazioni standard"
        btnEliminaRiga.ToolTipText = "Elimina l'associazione alla riga selezionata"
        btnEliminaTutto.ToolTipText = "Elimina tutte le associazioni"

        ToolStrip1.Renderer = New RensaTra.clRenderer.MyRendererToolbarPiatta
    End Sub

    ''' <summary>
    ''' Must run after Materiali is set. If it runs again, saved links whose text is already in the
    ''' dictionary fail to Add and are skipped, so the in-memory values win.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        CtrElencoMateriali1.nomeDB = Strumenti.Programma.Nome_db
        CtrElencoMateriali1.Filtro = ctrElencoMateriali.E_COSA_MOSTRO.SOLO_MATERIALI
        CtrElencoMateriali1.Aggiorna()

        CaricaDizionarioMateriali()

        Mostra()
    End Sub

    Public Sub Registra()
        On Error Resume Next
        Dim id As Integer
        For riga As Integer = 1 To gridMateriali.RowCount
            If gridMateriali(riga, 2).Text <> "" Then
                id = CInt(gridMateriali(riga, 2).Tag)
            Else
                id = 0
            End If
            ' Rows with id 0 are removed, so clearing a row also removes a link already in the
            ' dictionary.
            If id <> 0 Then
                If Not pDizionarioMateriali.ContainsKey(gridMateriali(riga, 1).Text) Then
                    pDizionarioMateriali.Add(gridMateriali(riga, 1).Text, id)
                Else
                    pDizionarioMateriali(gridMateriali(riga, 1).Text) = id
                End If
            Else
                pDizionarioMateriali.Remove(gridMateriali(riga, 1).Text)
            End If
        Next
        ' The file is rewritten from the whole dictionary, not just from the visible rows.
        SalvaDizionarioMateriali()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        gridMateriali(0, 1).Text = Colonna1
        gridMateriali(0, 2).Text = Colonna2
        ' Cells are made Static below, so users cannot type a material; only a drag or a delete
        ' changes column 2.
        If pFattoMateriali Then Exit Sub
        gridMateriali.RowCount = 0
        pFattoMateriali = True
        Dim riga As Integer = 1
        Dim diz As New Dictionary(Of String, String)
        Dim lst As New List(Of String)
        Dim mat As New Elementi.Materiale
        Dim id As Integer

        For indice As Integer = 0 To Materiali.Count - 1
            gridMateriali.RowCount += 1
            gridMateriali(riga, 1).Text = Materiali(indice)
            gridMateriali(riga, 1).CellType = "Static"

            If pDizionarioMateriali.ContainsKey(Materiali(indice)) Then
                id = pDizionarioMateriali(Materiali(indice))
                ' The same Materiale object is reused for every row; only its name is shown.
                mat.RetrieveFromId(Strumenti.Programma.Nome_db, id, True)
                gridMateriali(riga, 2).Text = mat.Nome
                gridMateriali(riga, 2).Tag = id
            Else
                gridMateriali(riga, 2).Text = ""
            End If
            gridMateriali(riga, 2).CellType = "Static"
            gridMateriali(riga, 1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer)))
            riga += 1
        Next
        gridMateriali.ColWidths(1) = gridMateriali.GridBounds.Width / 2
        gridMateriali.ColWidths(2) = gridMateriali.GridBounds.Width / 2 - 2 - SystemInformation.VerticalScrollBarWidth
    End Sub

    Private Sub SalvaDizionarioMateriali()
        On Error Resume Next
        Dim nomefile As String
        nomefile = IO.Path.Combine(Strumenti.Programma.Folder_INI, "diziomateriali.txt")
        ' The file is deleted and then appended to pair by pair, as "text|id|text|id|". An empty
        ' dictionary therefore leaves no file at all.
        If IO.File.Exists(nomefile) Then
            IO.File.Delete(nomefile)
        End If
        For Each c As KeyValuePair(Of String, Integer) In pDizionarioMateriali
            My.Computer.FileSystem.WriteAllText(nomefile, String.Format("{0}|{1}|", c.Key, c.Value.ToString), True)
        Next

    End Sub

    Private Sub CaricaDizionarioMateriali()
        On Error Resume Next
        Dim nomefile As String
        nomefile = IO.Path.Combine(Strumenti.Programma.Folder_INI, "diziomateriali.txt")
        If IO.File.Exists(nomefile) Then
            Dim m As String = IO.File.ReadAllText(nomefile)
            Dim elem() As String = m.Split("|")
            ' The trailing "|" leaves one empty last element, which the bound skips: "a|1|b|2|"
            ' splits into five parts and n takes 0 and 2. A value that is not a number fails to
            ' convert, and that pair is skipped.
            For n As Integer = 0 To elem.Length - 2 Step 2
                ' If a text appears twice, Add fails on the second one and the error is skipped,
                ' so the first value is kept.
                pDizionarioMateriali.Add(elem(n), elem(n + 1))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Reads the file again on every call, so it reflects only what Registra last saved. A result
    ''' of 0 means an empty name or no link.
    ''' </summary>
    Public Shared Function GetMateriale(Materiale As String) As Integer
        On Error Resume Next
        If Materiale = "" Then
            Return 0
        End If
        Dim dski As New Dictionary(Of String, Integer)

        Dim nomefile As String
        nomefile = IO.Path.Combine(Strumenti.Programma.Folder_INI, "diziomateriali.txt")
        If IO.File.Exists(nomefile) Then
            Dim m As String = IO.File.ReadAllText(nomefile)
            Dim elem() As String = m.Split("|")
            For n As Integer = 0 To elem.Length - 2 Step 2
                ' Duplicate or non-numeric pairs are dropped here as in CaricaDizionarioMateriali,
                ' so the first saved value wins.
                dski.Add(elem(n), elem(n + 1))
            Next
        End If

        If dski.ContainsKey(Materiale) Then
            Return CInt(dski(Materiale))
        Else
            Return 0
        End If

    End Function


End Class
