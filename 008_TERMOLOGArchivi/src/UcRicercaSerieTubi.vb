' Lists pipe series in a flat one-column list and deletes series that are not in use. RicercaItem
' fills the list with each series' description and stores its ID in the item name.
' GetIDElementoItem and GetDataRowElementoItem read that name back to identify or load the
' selected series. RicercaLookup keeps all series in a table shared by every instance. The
' database name is read once in the constructor, outside design mode.
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports LogWriter = TERMOLOG.Strumenti.LogWriter
Imports RensaTra.Libreria
Imports RensaTra.SearchAndEdit
Imports TERMOLOG.Strumenti

Public Class UcRicercaSerieTubi
    Inherits SearchControlList


    Private nomeDb As String
    ''' <summary>
    ''' Shared by all instances, so once loaded it serves every control until a call with forza True
    ''' reloads it.
    ''' </summary>
    Private Shared DTLookup As DataTable

    Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        ' ***

        If (Not Me.DesignMode) Then

            ' In design mode this stays Nothing, so the data methods are only meant to run at run
            ' time.
            nomeDb = Programma.Nome_db

            'Gestione bottoni toolbar
            MyBase.PreferitiVisible = False
            MyBase.DettaglioVisible = False
            MyBase.GraficaVisible = False

        End If

    End Sub

    Public Overrides Function GetVisibilitaBottoni() As System.Collections.Generic.Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)
        ' Adds to the base class dictionary. Dictionary.Add throws ArgumentException if the base
        ' already holds any of these keys.
        GetVisibilitaBottoni = MyBase.GetVisibilitaBottoni()
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.MENU_AZIONI, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.MENU_STAMPA, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.TASTO_DETTAGLIO, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.TASTO_ELIMINA, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.TASTO_MODIFICA, True)
        GetVisibilitaBottoni.Add(UcSearchAndEdit.BottoniToolbar.TASTO_NUOVO, True)
    End Function

    '****************************************
    '****************************************
    '    Metodi derivati
    '****************************************
    '****************************************

#Region "Metodi UcSearchAndEditBase"

    Protected Overrides Sub InitColonneLista(ByRef columnsColletion As ListView.ColumnHeaderCollection)

        Dim Col As ColumnHeader

        Col = New ColumnHeader
        Col.Text = "Nome"
        Col.TextAlign = HorizontalAlignment.Left
        ' Fills the list width minus the scrollbar and a 5 pixel margin, e.g. 300 - 17 - 5 = 278.
        Col.Width = ListRicerca.Width - SystemInformation.VerticalScrollBarWidth - 5
        columnsColletion.Add(Col)

    End Sub

    Protected Overrides Sub InitComboOrdine(comboItemsCollection As ComboBox.ObjectCollection)

        ' Order matters: RicercaItem treats index 1, "Nome (Z-A)", as the flag passed to
        ' GetSerieRicerca.
        comboItemsCollection.Add("Nome (A-Z)")
        comboItemsCollection.Add("Nome (Z-A)")

    End Sub

    Protected Overrides Sub RicercaItem(ByRef itemsCollection As ListView.ListViewItemCollection, Optional campoRicerca As String = "", Optional mostraPreferiti As Boolean = False, Optional ordineIndex As Integer = -1)

        ' Clears any groups left from an earlier fill so the list stays flat.
        ListRicerca.ShowGroups = False
        ListRicerca.Groups.Clear()

        ' The flag is True only for index 1; the default -1 and index 0 both pass False.
        Dim Serierow As DataTable = ArchivioGenerale.DATubi.GetSerieRicerca(nomeDb, campoRicerca, (ordineIndex = 1))
        Dim Item As ListViewItem

        For Each rw As DataRow In Serierow.Rows
            ' Each row has its own Try, so a row whose fields fail to convert is logged and
            ' skipped while the other rows are still added.
            Try
                Item = New ListViewItem
                Item.Text = rw("DescrizioneSerie")
                ' The ID is kept as text in Name; GetIDElementoItem and GetDataRowElementoItem
                ' depend on this.
                Item.Name = rw("IDSerie")
                itemsCollection.Add(Item)
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)

            End Try

        Next
    End Sub

    Public Overrides Function RicercaLookup(Optional forza As Boolean = True) As DataTable

        ' forza defaults to True, so a call without arguments always reloads; only False reuses an
        ' existing table.
        If (forza OrElse DTLookup Is Nothing) Then
            DTLookup = ArchivioGenerale.DATubi.GetAllSerie(nomeDb, False)
        End If
        Return DTLookup

    End Function

    Protected Overrides Function GetIDElementoItem(item As ListViewItem) As Integer

        If (item Is Nothing) Then
            ' -1 signals that nothing is selected.
            Return -1
        End If
        ' Name is converted implicitly to Integer; a non-numeric name would throw here.
        Return item.Name

    End Function

    Protected Overrides Function GetDataRowElementoItem(item As ListViewItem) As DataRow

        If (item Is Nothing) Then
            Return Nothing
        End If
        Return DATubi.GetSerie(nomeDb, item.Name)

    End Function

    Public Overrides Sub Elimina()

        Cursor.Current = Cursors.WaitCursor
        Try
            'recupero la serie selezionata

            Dim idElemento As Integer = Me.GetIDElementoSelezionato

            ' The usage check runs before the delete; a series in use only gets a warning, and
            ' Finally still restores the cursor.
            If DATubi.IsSerieUsata(nomeDb, idElemento) Then

                MsgBox(My.Resources.La_serie_indicata_non_può_esse, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Sub

            End If

            DATubi.DeleteSerie(nomeDb, idElemento)
        Catch ex As Exception
            ' Errors are logged and not rethrown, so the caller cannot tell whether the delete
            ' happened.
            LogWriter.Log.WriteException(ex)
        Finally
            Cursor.Current = Cursors.Default

        End Try

    End Sub

#End Region


End Class
