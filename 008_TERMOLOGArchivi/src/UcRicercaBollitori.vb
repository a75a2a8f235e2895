' A search-and-edit control that lists bollitori in a three-level tree: producer, then model, then
' bollitore. RicercaNodi gets the search text and sort choice from the base control and passes
' them to MostraBollitori. MostraBollitori queries DABollitori and groups each returned row under
' folder nodes that it finds or creates by key. A Tag on each node marks its level, and only
' bollitore nodes give an ID or a DataRow, so only they enable the Clona, Modifica and Elimina
' buttons. A lookup table, shared by every instance, is cached and its service column is filled
' with readable text.
Imports RensaTra.SearchAndEdit
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti
Imports DevComponents.AdvTree

Public Class UcRicercaBollitori

    'variabili per il controllo di ricerca sulla lookup
    Private Shared DTLookup As DataTable

    ''' <summary>
    ''' Stored in each node's Tag to tell grouping folders from selectable bollitore rows.
    ''' </summary>
    Private Enum TagNodi As Integer
        Produttore
        Modello
        Bollitore
    End Enum

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not Me.DesignMode Then
            nomeDb = Programma.Nome_db
            PreferitiVisible = False
            DettaglioVisible = False
            AbilitaContextMenu = True
        End If
    End Sub

    Public Overrides Function GetVisibilitaBottoni() As Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)
        Dim bottoni As Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean) = MyBase.GetVisibilitaBottoni()
        bottoni.Add(UcSearchAndEdit.BottoniToolbar.Clona, True)
        bottoni.Add(UcSearchAndEdit.BottoniToolbar.Modifica, True)
        bottoni.Add(UcSearchAndEdit.BottoniToolbar.Aggiungi, True)
        bottoni.Add(UcSearchAndEdit.BottoniToolbar.Elimina, True)
        bottoni.Add(UcSearchAndEdit.BottoniToolbar.Separatore, True)
        bottoni.Add(UcSearchAndEdit.BottoniToolbar.EliminaPreferito, True)
        Return bottoni
    End Function

    Protected Overrides Sub InitComboOrdine(comboItemsCollection As ComboBox.ObjectCollection)
        comboItemsCollection.Add("Crescente (A-Z)")
        comboItemsCollection.Add("Decrescente (Z-A)")
    End Sub
    ''' <summary>
    ''' Column order must match the cells added in MostraBollitori: the node text fills NOME, then
    ''' SERVIZIO, Kboll, VOLUME, SUPERFICIE, SPESSORE and LAMBDA. ridimensionaColonne reads exactly
    ''' these seven columns by index.
    ''' </summary>
    Protected Overrides Sub InitColonneAlbero(ByRef Colonne As ColumnHeaderCollection)
        Dim colonna As ColumnHeader

        colonna = New ColumnHeader()
        colonna.Text = "NOME"
        Colonne.Add(colonna)

        colonna = New ColumnHeader()
        colonna.Text = "SERVIZIO"
        colonna.Width.Absolute = 120
        Colonne.Add(colonna)

        colonna = New ColumnHeader()
        colonna.Text = "Kboll"
        colonna.Width.Absolute = 70
        Colonne.Add(colonna)

        colonna = New ColumnHeader()
        colonna.Text = "VOLUME"
        colonna.Width.Absolute = 70
        Colonne.Add(colonna)

        colonna = New ColumnHeader()
        colonna.Text = "SUPERFICIE"
        colonna.Width.Absolute = 70
        Colonne.Add(colonna)

        colonna = New ColumnHeader()
        colonna.Text = "SPESSORE"
        colonna.Width.Absolute = 70
        Colonne.Add(colonna)

        colonna = New ColumnHeader()
        colonna.Text = "LAMBDA"
        colonna.Width.Absolute = 70
        Colonne.Add(colonna)

        ridimensionaColonne()

        TreeRicerca.GridRowLines = False
        TreeRicerca.GridColumnLines = False
    End Sub
    Private Sub ridimensionaColonne()
        On Error Resume Next


        'ridimensiono colonne
        TreeRicerca.Columns(0).Width.Absolute = Me.TreeRicerca.Width - SystemInformation.VerticalScrollBarWidth - (TreeRicerca.Columns(1).Width.Absolute) - (TreeRicerca.Columns(2).Width.Absolute) - (TreeRicerca.Columns(3).Width.Absolute) - (TreeRicerca.Columns(4).Width.Absolute) - TreeRicerca.Columns(5).Width.Absolute - TreeRicerca.Columns(6).Width.Absolute - 80
    End Sub
    ''' <summary>
    ''' Estrae l'IDElemento dal nodo. 
    ''' </summary>
    ''' <param name="nodo"></param>
    ''' <returns>Il valore dell'ID. Se il nodo non contiene un ID o se il nodo non è valido, ritorna -1</returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetIDElementoNodo(ByVal nodo As DevComponents.AdvTree.Node) As Integer
        ' Only bollitore nodes carry the numeric IDBollitore in Name. Folder nodes hold composite
        ' text keys there, so they return -1.
        If Not nodo Is Nothing AndAlso nodo.Tag = TagNodi.Bollitore Then
            Return CInt(nodo.Name)
        End If
        Return -1
    End Function
    ''' <summary>
    ''' Estrae l'elemento associato al nodo specificato. 
    ''' </summary>
    ''' <param name="nodo"></param>
    ''' <returns>Il Datarow dell'elemento. Se non c'è un datarow associato al nodo, ritorna null</returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetDataRowElementoNodo(ByVal nodo As DevComponents.AdvTree.Node) As DataRow
        ' The row is read fresh from the database by the ID stored in the node's Name.
        If Not nodo Is Nothing AndAlso nodo.Tag = TagNodi.Bollitore Then
            Return DABollitori.GetBollitore(nomeDb, CInt(nodo.Name))
        End If
        Return Nothing
    End Function
    Protected Overrides Sub RicercaNodi(ByRef nodesCollection As NodeCollection, Optional ByVal campoRicerca As String = "", Optional ByVal mostraPreferiti As Boolean = False, Optional ByVal ordineIndex As Integer = -1)
        On Error Resume Next

        ' Buttons start disabled and are turned back on only if a bollitore gets selected below.
        AbilitaBottoni(False)


        'ricerco i bollitori da mostrare inserendoli nella nodesCollection

        MostraBollitori(nodesCollection, ordineIndex = 0, campoRicerca, mostraPreferiti)


        ' When a search text is given and results exist, the tree is expanded and the first
        ' bollitore is selected. That node is the first child of the first model of the first
        ' producer.
        If campoRicerca <> "" AndAlso nodesCollection.Count > 0 Then
            Me.TreeRicerca.ExpandAll()
            Me.TreeRicerca.SelectedNode = nodesCollection(0).Nodes(0).Nodes(0)
            AbilitaBottoni(True)
        End If
    End Sub
    Protected Overrides Sub OnAfterNodeSelect(ByVal nodo As Node)
        ' Selecting a producer or model folder disables the editing buttons.
        Dim sonoSulBollitore As Boolean = nodo IsNot Nothing AndAlso nodo.Tag = TagNodi.Bollitore
        AbilitaBottoni(sonoSulBollitore)
    End Sub
    Public Overrides Sub Elimina()
        Cursor.Current = Cursors.WaitCursor

        Try
            ' Deletes the record whose ID comes from the current selection, through
            ' GetIDElementoNodo.
            DABollitori.Delete(nomeDb, GetIDElementoSelezionato())

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            ' The exception is logged and then rethrown, so the caller still sees the failure. The
            ' Finally block restores the cursor in both cases.
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    Public Overrides Function RicercaLookup(Optional ByVal forza As Boolean = True) As DataTable
        ' forza defaults to True, so the table is reloaded on each call unless the caller passes
        ' False and a cached table exists.
        If DTLookup Is Nothing OrElse forza Then
            DTLookup = DABollitori.GetBollitoriLookup(nomeDb)
        End If

        If DTLookup Is Nothing Then
            Return New DataTable
        Else
            Try
                ' Writes readable service text into the cached table itself. Rows whose IDServizio
                ' is null or not numeric keep their current Servizio value.
                For Each row In DTLookup.Rows
                    If Not IsDBNull(row("IDServizio")) AndAlso IsNumeric(row("IDServizio")) Then
                        Dim tmp As Integer = row("IDServizio")
                        row("Servizio") = Bollitore.ServizioToString(tmp)
                    End If
                Next
                Return DTLookup
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                Return DTLookup
            End Try
        End If
    End Function

    Private Sub MostraBollitori(ByRef nodesCollection As NodeCollection, ByVal crescente As Boolean, Optional ByVal campoRicerca As String = "", Optional ByVal mostraPreferiti As Boolean = False)
        On Error Resume Next

        ' The query applies both the search text and the sort order, so nodes are added in the
        ' order the rows arrive.
        Dim DTBollitore As DataTable = DABollitori.GetBollitoriRicerca(nomeDb, campoRicerca, crescente)

        If DTBollitore Is Nothing OrElse DTBollitore.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim nodeBollitore As Node
        Dim nodeProduttore As Node
        Dim nodeModello As Node

        For Each rowBoll As DataRow In DTBollitore.Rows
            ' In favourites mode, rows not flagged as preferito are skipped entirely.
            If mostraPreferiti AndAlso rowBoll("preferito") = False Then
                Continue For
            End If

            nodeBollitore = New Node()
            nodeBollitore.Tag = TagNodi.Bollitore
            ' The numeric ID is kept in Name so GetIDElementoNodo and GetDataRowElementoNodo can
            ' read it back.
            nodeBollitore.Name = rowBoll("IDBollitore")
            nodeBollitore.Text = rowBoll("Nome")
            nodeBollitore.Cells.Add(New Cell(Bollitore.ServizioToString(CInt(rowBoll("Servizio")))))
            nodeBollitore.Cells.Add(New Cell(CStr(rowBoll("Kboll")), TreeRicerca.Styles("stylefar")))
            nodeBollitore.Cells.Add(New Cell(CStr(rowBoll("Volume")), TreeRicerca.Styles("stylefar")))
            nodeBollitore.Cells.Add(New Cell(CStr(rowBoll("Superficie")), TreeRicerca.Styles("stylefar")))
            nodeBollitore.Cells.Add(New Cell(CStr(rowBoll("Spessore")), TreeRicerca.Styles("stylefar")))
            nodeBollitore.Cells.Add(New Cell(CStr(rowBoll("Lambda")), TreeRicerca.Styles("stylefar")))
            nodeBollitore.Image = My.Resources.pointer_grigio

            ' Producer key "Produttore|<IDProduttore>" is searched only among top-level nodes,
            ' without recursion. Two rows with IDProduttore 5 therefore share one producer folder.
            Dim key As String = TagNodi.Produttore.ToString() & "|" & rowBoll("IDProduttore")
            Dim nodiTrovati() As Node = nodesCollection.Find(key, False)
            If nodiTrovati Is Nothing OrElse nodiTrovati.Length = 0 Then
                nodeProduttore = New Node()
                nodeProduttore.Tag = TagNodi.Produttore
                nodeProduttore.Name = key
                nodeProduttore.Text = rowBoll("Produttore")
                nodeProduttore.Image = My.Resources.Folder_16x16
                nodeProduttore.ImageExpanded = My.Resources.FolderOpen_16x16_72
                nodesCollection.Add(nodeProduttore)
            Else
                nodeProduttore = nodiTrovati(0)
            End If

            ' The model key includes the producer ID, so the same model name under two producers
            ' gives two separate folders. Only the current producer's children are searched.
            key = TagNodi.Modello.ToString() & "|" & rowBoll("IDProduttore") & "|" & rowBoll("Modello")
            nodiTrovati = nodeProduttore.Nodes.Find(key, False)
            If nodiTrovati Is Nothing OrElse nodiTrovati.Length = 0 Then
                nodeModello = New Node()
                nodeModello.Tag = TagNodi.Modello
                nodeModello.Name = key
                nodeModello.Text = rowBoll("Modello")
                nodeModello.Image = My.Resources.Folder_16x16
                nodeModello.ImageExpanded = My.Resources.FolderOpen_16x16_72
                nodeProduttore.Nodes.Add(nodeModello)
            Else
                nodeModello = nodiTrovati(0)
            End If

            ' Each bollitore becomes a leaf under its model folder.
            nodeModello.Nodes.Add(nodeBollitore)

        Next
    End Sub
    ''' <summary>
    ''' Clona, Modifica and Elimina are always toggled together. Aggiungi is left unchanged.
    ''' </summary>
    Private Sub AbilitaBottoni(ByVal enable As Boolean)
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Clona, enable)
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Modifica, enable)
        Me.RaiseRichiestaAbilitazioneBottoni(UcSearchAndEdit.BottoniToolbar.Elimina, enable)
    End Sub
    ''' <summary>
    ''' Recomputes the NOME column width whenever the control is resized.
    ''' </summary>
    Private Sub UcRicercaBollitori_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ridimensionaColonne()
    End Sub
End Class
