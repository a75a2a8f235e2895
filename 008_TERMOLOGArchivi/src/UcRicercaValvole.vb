' Provides the search list for safety valves on top of SearchControlList, which calls the
' overrides here. The constructor reads the database name once, and every data call in the class
' passes that nomeDb. RicercaItem fills the list from DAValvolaSicurezza and stores each valve's
' IDValvola in the item's Name. GetIDElementoItem, GetDataRowElementoItem and Elimina read that
' key back to identify, load or delete the selected valve.
Imports RensaTra.SearchAndEdit
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ArchivioGenerale

Public Class UcRicercaValvole
    Inherits SearchControlList

    ''' <summary>
    ''' Database name taken from Programma in the constructor; it stays Nothing when the control is
    ''' created in design mode.
    ''' </summary>
    Private nomeDb As String

    Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not DesignMode Then
            nomeDb = Programma.Nome_db
            PreferitiVisible = False
            GraficaVisible = False
            DettaglioVisible = False
        End If
    End Sub

    Public Overrides Function GetVisibilitaBottoni() As System.Collections.Generic.Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)
        ' Extends the base class's set; Dictionary.Add throws if the base already holds any of
        ' these six keys, so a button the base also sets must not be added here again.
        Dim dizionario As Collections.Generic.Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean) = MyBase.GetVisibilitaBottoni()
        dizionario.Add(UcSearchAndEdit.BottoniToolbar.Cancella, True)
        dizionario.Add(UcSearchAndEdit.BottoniToolbar.Clona, True)
        dizionario.Add(UcSearchAndEdit.BottoniToolbar.Modifica, True)
        dizionario.Add(UcSearchAndEdit.BottoniToolbar.Preferiti, True)
        dizionario.Add(UcSearchAndEdit.BottoniToolbar.Seleziona, True)
        dizionario.Add(UcSearchAndEdit.BottoniToolbar.Stampa, True)
        Return dizionario
    End Function

    Protected Overrides Sub InitColonneLista(ByRef columnsColletion As System.Windows.Forms.ListView.ColumnHeaderCollection)
        Dim header As ColumnHeader = New ColumnHeader
        header.Text = "Nome"
        header.TextAlign = HorizontalAlignment.Left
        ' Provisional width; it is replaced at the end of the method once all seven columns exist.
        header.Width = ListRicerca.Width - SystemInformation.VerticalScrollBarWidth - 5 - 420
        columnsColletion.Add(header)
        header = New ColumnHeader
        header.Text = "Produttore"
        header.TextAlign = HorizontalAlignment.Left
        header.Width = 80
        columnsColletion.Add(header)
        header = New ColumnHeader
        header.Text = "Modello"
        header.TextAlign = HorizontalAlignment.Left
        header.Width = 80
        columnsColletion.Add(header)
        header = New ColumnHeader
        header.Text = "Entrata"
        header.TextAlign = HorizontalAlignment.Center
        header.Width = 90
        columnsColletion.Add(header)
        header = New ColumnHeader
        header.Text = "Uscita"
        header.TextAlign = HorizontalAlignment.Center
        header.Width = 90
        columnsColletion.Add(header)
        header = New ColumnHeader
        header.Text = "P. taratura"
        header.TextAlign = HorizontalAlignment.Right
        header.Width = 90
        columnsColletion.Add(header)
        header = New ColumnHeader
        header.Text = "Potenzialità"
        header.TextAlign = HorizontalAlignment.Right
        header.Width = 90
        columnsColletion.Add(header)
        ' The last four columns take a fixed 360 pixels and the rest is split in three. Example: a
        ' list 900 wide with a 17-pixel scrollbar gives 518, and 518/3 = 172.67 is stored as 173,
        ' so Nome gets 233 and Produttore and Modello get 143 each.
        Dim w As Integer = ListRicerca.Width - SystemInformation.VerticalScrollBarWidth - 5 - 360
        w = w / 3
        columnsColletion.Item(0).Width = w + 60
        columnsColletion.Item(1).Width = w - 30
        columnsColletion.Item(2).Width = w - 30
    End Sub

    Protected Overrides Sub InitComboOrdine(ByVal comboItemsCollection As System.Windows.Forms.ComboBox.ObjectCollection)
        comboItemsCollection.Add("Attacco di entrata")
        comboItemsCollection.Add("Pressione di taratura")
    End Sub

    Protected Overrides Sub RicercaItem(ByRef itemsCollection As System.Windows.Forms.ListView.ListViewItemCollection, Optional ByVal campoRicerca As String = "", Optional ByVal mostraPreferiti As Boolean = False, Optional ByVal ordineIndex As Integer = -1)
        ListRicerca.ShowGroups = False
        ListRicerca.Groups.Clear()
        ' Index 0 of the order combo sorts by inlet connection; any other index, including the
        ' default -1, sorts by set pressure.
        Dim ordine As String = IIf(ordineIndex = 0, "entrata", "taratura")
        Dim table As System.Data.DataTable = DAValvolaSicurezza.GetValvoleRicerca(nomeDb, campoRicerca, ordine)
        Dim item As ListViewItem
        For Each Row As Data.DataRow In table.Rows
            Try
                item = New ListViewItem
                item.Text = Row("Nome")
                ' The valve ID kept in Name is the key the other overrides convert back to read,
                ' load or delete the valve.
                item.Name = Row("IDValvola")
                item.SubItems.Add(Row("Produttore"))
                item.SubItems.Add(Row("Modello"))
                ' Inlet and outlet sizes in inches are turned into the standard connection label
                ' before display.
                item.SubItems.Add(ValvolaSicurezza.AttaccoStandardToString(Row("EntrataPOLLICI")))
                item.SubItems.Add(ValvolaSicurezza.AttaccoStandardToString(Row("UscitaPOLLICI")))
                item.SubItems.Add(Row("PTaraturaBAR"))
                item.SubItems.Add(Row("PotenzialitaKW"))
                itemsCollection.Add(item)
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            End Try
        Next
    End Sub

    Protected Overrides Function GetIDElementoItem(ByVal item As System.Windows.Forms.ListViewItem) As Integer
        ' -1 marks no selection; otherwise the Name string holding IDValvola is converted
        ' implicitly to Integer.
        If item Is Nothing Then Return -1
        Return item.Name
    End Function

    Protected Overrides Function GetDataRowElementoItem(ByVal item As System.Windows.Forms.ListViewItem) As System.Data.DataRow
        If item Is Nothing Then Return Nothing
        ' Reloads the full row from the database by ID instead of using the list's display values.
        Return DAValvolaSicurezza.GetValvola(nomeDb, item.Name)
    End Function

    Public Overrides Sub Elimina()
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Errors are logged and rethrown, so the caller is told when a delete fails.
            DAValvolaSicurezza.Delete(nomeDb, GetIDElementoSelezionato)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Throw
        Finally
            ' Restores the normal cursor whether the delete succeeded or threw.
            Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
