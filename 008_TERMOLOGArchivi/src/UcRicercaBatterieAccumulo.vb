' Lists storage batteries from the database in a tree grouped by manufacturer, on top of a base
' search-and-edit control. Rows come from ArchivioGenerale.DABatterieAccumulo, which is always
' called with the database name read at construction. Each top-level node is one distinct Marca,
' and its children are battery nodes showing model, capacity and power. The node Tag tells the two
' levels apart: only battery nodes yield a record id or DataRow, and only selecting one enables
' the modify, detail and delete toolbar buttons. A lookup table is cached in a Shared field across
' instances.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports RensaTra.SearchAndEdit.UcSearchAndEdit
Imports TERMOLOG.Strumenti

Public Class UcRicercaBatterieAccumulo

    ''' <summary>
    ''' Values stored in node Tag. Only Batterie marks a node whose Name holds a numeric record id.
    ''' </summary>
    Private Enum TagNodi
        Produttore
        Modello
        Batterie
    End Enum

    Private nomeDb As String
    ''' <summary>
    ''' Shared, so one cached table serves every instance of the control until RicercaLookup reloads
    ''' it.
    ''' </summary>
    Private Shared DTLookup As DataTable

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        If Not DesignMode Then

            nomeDb = Programma.Nome_db()

            PreferitiVisible = False
            DettaglioVisible = False

        End If

    End Sub

    ''' <summary>
    ''' Dictionary.Add throws on a key already present, so the base result must not already contain
    ''' these keys.
    ''' </summary>
    Public Overrides Function GetVisibilitaBottoni() As Dictionary(Of BottoniToolbar, Boolean)
        'Restituisce true o false se vogliamo o meno che il controllo richieda l'abilitazione di un determinato bottone sulla toolbar
        Dim Visibilita As Dictionary(Of BottoniToolbar, Boolean) = MyBase.GetVisibilitaBottoni

        'N.B. Se inseriamo una voce che non è gestita dal designer la devo aggiungere (vedere Nuovo)
        Visibilita.Add(BottoniToolbar.Modifica, True)
        Visibilita.Add(BottoniToolbar.Dettaglio, True)
        Visibilita.Add(BottoniToolbar.Nuovo, True)
        Visibilita.Add(BottoniToolbar.Elimina, True)
        Visibilita.Add(BottoniToolbar.AnteprimaApriVe, True)
        Visibilita.Add(BottoniToolbar.AnteprimaStampaVe, True)

        Return Visibilita

    End Function


    Protected Overrides Sub InitComboOrdine(comboItemsCollection As ComboBox.ObjectCollection)

        ' Index 0 is ascending. RicercaNodi passes ordineIndex = 0 as the ascending flag, so every
        ' other index, including the default -1, sorts descending.
        comboItemsCollection.Add("Crescente (A-Z)")
        comboItemsCollection.Add("Decrescente (Z-A)")

    End Sub

    Protected Overrides Sub InitColonneAlbero(ByRef Colonne As ColumnHeaderCollection)

        Dim ch = New ColumnHeader()
        ch.Text = "Marca"
        Colonne.Add(ch)

        ch = New ColumnHeader()
        ch.Text = "Modello"
        ch.Width.Absolute = 120
        Colonne.Add(ch)


        ch = New ColumnHeader()
        ch.Text = "Capacita"
        ch.Width.Absolute = 70
        Colonne.Add(ch)

        ch = New ColumnHeader()
        ch.Text = "Potenza"
        ch.Width.Absolute = 70
        Colonne.Add(ch)

        ' The other three columns take 120+70+70 = 330. For a tree 800 wide with a 17-pixel
        ' scrollbar, Marca gets 800-17-30-330 = 423.
        Colonne.Item(0).Width.Absolute = Colonne.Item(0).AdvTree.Width - SystemInformation.VerticalScrollBarWidth - 30 - 330

    End Sub

    Protected Overrides Function GetIDElementoNodo(nodo As Node) As Integer

        ' Producer node names look like "Produttore|Marca", which CInt cannot convert, so the tag
        ' check must come first.
        If Not nodo Is Nothing AndAlso nodo.Tag = TagNodi.Batterie Then
            Return CInt(nodo.Name)
        End If

        Return -1

    End Function

    Protected Overrides Function GetDataRowElementoNodo(nodo As Node) As DataRow

        ' Reloads the row from the database on each call instead of reading cached tree data.
        If Not nodo Is Nothing AndAlso nodo.Tag = TagNodi.Batterie Then
            Return ArchivioGenerale.DABatterieAccumulo.GetBatteria(nomeDb, CInt(nodo.Name))
        End If

        Return Nothing

    End Function

    Protected Overrides Sub RicercaNodi(ByRef nodesCollection As NodeCollection, Optional ByVal campoRicerca As String = "", Optional mostraPreferiti As Boolean = False, Optional ordineIndex As Integer = -1)
        On Error Resume Next
        ' Buttons start disabled so a selection from an earlier search does not leave them
        ' enabled.
        AbilitaBottoni(False)

        MostraBatterie(nodesCollection, ordineIndex = 0, campoRicerca)

        ' Only a non-empty search auto-selects, picking the first battery under the first
        ' manufacturer.
        If Not String.IsNullOrEmpty(campoRicerca) AndAlso nodesCollection.Count > 0 Then
            TreeRicerca.ExpandAll()
            TreeRicerca.SelectedNode = nodesCollection(0).Nodes(0)
            AbilitaBottoni(True)
        End If
    End Sub

    Protected Overrides Sub OnAfterNodeSelect(nodo As Node)
        ' Clicking a manufacturer node disables the buttons.
        Dim abilitato As Boolean = nodo IsNot Nothing AndAlso nodo.Tag = TagNodi.Batterie
        AbilitaBottoni(abilitato)

    End Sub

    Public Overrides Sub Elimina()

        ' The Finally block restores the cursor whether or not the delete succeeds.
        Cursor.Current = Cursors.WaitCursor

        Try
            ' Failures are logged and passed on to the caller, so it knows the delete did not happen.
            ArchivioGenerale.DABatterieAccumulo.Delete(nomeDb, GetIDElementoSelezionato)

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Throw
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Public Overrides Function RicercaLookup(Optional forza As Boolean = True) As DataTable

        ' forza defaults to True, so a plain call always reloads. Passing False reuses the cached
        ' table when one exists.
        If DTLookup Is Nothing OrElse forza Then

            DTLookup = ArchivioGenerale.DABatterieAccumulo.GetBatterieAccumuloLookup(nomeDb)

        End If

        If DTLookup Is Nothing Then
            ' Callers get an empty table rather than Nothing.
            Return New DataTable
        Else
            Try
                Return DTLookup
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                Return DTLookup
            End Try
        End If

    End Function

    ''' <summary>
    ''' Adds a battery node under its manufacturer for each row, in the order the query returns
    ''' them. For example, two rows with Marca "X" produce one node "Produttore|X" with two
    ''' children.
    ''' </summary>
    Private Sub MostraBatterie(ByRef nodesCollection As NodeCollection, crescente As Boolean, Optional ByVal campoRicerca As String = "")

        On Error Resume Next

        Dim DT As DataTable = ArchivioGenerale.DABatterieAccumulo.GetBatteriaRicerca(nomeDb, campoRicerca, crescente)

        If DT Is Nothing OrElse DT.Rows.Count = 0 Then
            ' With no rows the collection is left as it was.
            Exit Sub
        End If

        Dim nodoBatteria, nodoProduttore As Node

        For Each row As DataRow In DT.Rows

            nodoBatteria = New Node
            nodoBatteria.Tag = TagNodi.Batterie
            nodoBatteria.Name = row.Item("id")
            nodoBatteria.Text = row.Item("Marca")
            nodoBatteria.Cells.Add(New Cell(CStr(row.Item("Modello"))))
            nodoBatteria.Cells.Add(New Cell(CStr(row.Item("Capacita")), TreeRicerca.Styles("stylefar")))
            nodoBatteria.Cells.Add(New Cell(CStr(row.Item("Potenza")), TreeRicerca.Styles("stylefar")))
            ' Image 2 is for batteries. Manufacturers use 0 when collapsed and 1 when expanded.
            nodoBatteria.ImageIndex = 2

            Dim nomeNodoProduttore As String = CStr(TagNodi.Produttore.ToString & "|" & row.Item("Marca"))
            ' False limits the search to this top level, which is where manufacturer nodes live.
            Dim nodiCollegati() As Node = nodesCollection.Find(nomeNodoProduttore, False)
            If nodiCollegati Is Nothing OrElse nodiCollegati.Length = 0 Then
                nodoProduttore = New Node
                nodoProduttore.Tag = TagNodi.Produttore
                nodoProduttore.Name = nomeNodoProduttore
                nodoProduttore.Text = row.Item("Marca")
                nodoProduttore.ImageIndex = 0
                nodoProduttore.ImageExpandedIndex = 1

                nodesCollection.Add(nodoProduttore)
            Else
                nodoProduttore = nodiCollegati(0)
            End If

            nodoProduttore.Nodes.Add(nodoBatteria)
        Next

    End Sub

    ''' <summary>
    ''' Only these three buttons follow the selection. Nuovo and the preview buttons are not touched
    ''' here.
    ''' </summary>
    Private Sub AbilitaBottoni(enable As Boolean)
        'Abilita bottoni che comunicano con la finestra di base per poter modificare o visualizzare una batteria
        RaiseRichiestaAbilitazioneBottoni(BottoniToolbar.Modifica, enable)
        RaiseRichiestaAbilitazioneBottoni(BottoniToolbar.Dettaglio, enable)
        RaiseRichiestaAbilitazioneBottoni(BottoniToolbar.Elimina, enable)

    End Sub


End Class
