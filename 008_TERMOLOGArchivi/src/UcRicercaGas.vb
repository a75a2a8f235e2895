' Gas archive search list built on the shared SearchControlList base. The base calls these
' overrides to set up columns, sort choices and toolbar buttons, and RicercaItem fills the list
' from DAGas.GetGasRicerca. Each list item stores its gas id in Name. GetIDElementoItem and
' GetDataRowElementoItem parse that id back to look up a record, and Elimina deletes the selected
' one. Every data call uses the database name read once in the constructor.
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti.LogWriter
Imports RensaTra.SearchAndEdit

Public Class UcRicercaGas
    Inherits RensaTra.SearchAndEdit.SearchControlList

    ''' <summary>
    ''' Database name passed to every DAGas call; it stays Nothing when the control is built by the
    ''' designer.
    ''' </summary>
    Private nomeDb As String

    Sub New()
        InitializeComponent()

        ' Skipped in the designer so the form editor never reads program settings; the favourites,
        ' chart and detail panes are hidden only at run time.
        If Me.DesignMode = False Then
            nomeDb = Strumenti.Programma.Nome_db()

            Me.PreferitiVisible = False
            Me.GraficaVisible = False
            Me.DettaglioVisible = False
        End If
    End Sub

    Public Overrides Function GetVisibilitaBottoni() As Dictionary(Of RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar, Boolean)
        ' Extends the base map with six buttons set to True; Dictionary.Add needs each key to be
        ' absent from what the base returned.
        Dim dic As Dictionary(Of RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar, Boolean) = MyBase.GetVisibilitaBottoni()


        dic.Add(UcSearchAndEdit.BottoniToolbar.modifica, True)
        dic.Add(UcSearchAndEdit.BottoniToolbar.elimina, True)

        dic.Add(UcSearchAndEdit.BottoniToolbar.nuovo, True)
        dic.Add(UcSearchAndEdit.BottoniToolbar.filtro, True)

        dic.Add(UcSearchAndEdit.BottoniToolbar.preferiti, True)
        dic.Add(UcSearchAndEdit.BottoniToolbar.duplica, True)

        Return dic
    End Function

    Protected Overrides Sub InitColonneLista(ByRef columnsColletion As System.Windows.Forms.ListView.ColumnHeaderCollection)
        ' Six value columns are 110 wide each and the name column takes the rest: a list 1000 wide
        ' with a 17-pixel scrollbar gives 1000 - 17 - 5 - 660 = 318.
        Dim w As Single = 110
        Dim colIntestazione As ColumnHeader

        colIntestazione = New ColumnHeader
        colIntestazione.Text = "Nome"
        colIntestazione.TextAlign = HorizontalAlignment.Left
        colIntestazione.Width = ListRicerca.Width - SystemInformation.VerticalScrollBarWidth - 5 - (w * 6)
        columnsColletion.Add(colIntestazione)

        colIntestazione = New ColumnHeader
        colIntestazione.Text = "Famiglia"
        colIntestazione.TextAlign = HorizontalAlignment.Center
        colIntestazione.Width = w
        columnsColletion.Add(colIntestazione)

        colIntestazione = New ColumnHeader
        colIntestazione.Text = "LHV"
        colIntestazione.TextAlign = HorizontalAlignment.Right
        colIntestazione.Width = w
        columnsColletion.Add(colIntestazione)

        colIntestazione = New ColumnHeader
        colIntestazione.Text = "HHV"
        colIntestazione.TextAlign = HorizontalAlignment.Right
        colIntestazione.Width = w
        columnsColletion.Add(colIntestazione)

        colIntestazione = New ColumnHeader
        colIntestazione.Text = "D. relativa"
        colIntestazione.TextAlign = HorizontalAlignment.Right
        colIntestazione.Width = w
        columnsColletion.Add(colIntestazione)

        colIntestazione = New ColumnHeader
        colIntestazione.Text = "V. cinematica"
        colIntestazione.TextAlign = HorizontalAlignment.Right
        colIntestazione.Width = w
        columnsColletion.Add(colIntestazione)

        colIntestazione = New ColumnHeader
        colIntestazione.Text = "M. volumica"
        colIntestazione.TextAlign = HorizontalAlignment.Right
        colIntestazione.Width = w
        columnsColletion.Add(colIntestazione)
    End Sub

    Protected Overrides Sub InitComboOrdine(ByVal comboItemsCollection As System.Windows.Forms.ComboBox.ObjectCollection)
        comboItemsCollection.Add("Nome (A-Z)")
        comboItemsCollection.Add("Nome (Z-A)")
    End Sub

    Protected Overrides Sub RicercaItem(ByRef itemsCollection As System.Windows.Forms.ListView.ListViewItemCollection, _
                                        Optional ByVal campoRicerca As String = "", Optional ByVal mostraPreferiti As Boolean = False, Optional ByVal ordineIndex As Integer = -1)
        Dim item As System.Windows.Forms.ListViewItem
        Dim dtRicerca As DataTable
        Dim orderby As String

        ListRicerca.ShowGroups = False
        ListRicerca.Groups.Clear()

        ' Only index 0 gives ascending; any other value, including the default -1, gives
        ' descending.
        orderby = IIf(ordineIndex = 0, "ASC", "DESC")
        dtRicerca = DAGas.GetGasRicerca(nomeDb, campoRicerca, orderby)

        ' Subitems are added in the same order as the columns from InitColonneLista; the number
        ' formats follow the current culture.
        For Each dr As DataRow In dtRicerca.Rows
            ' A bad row, such as a null in a numeric field that CDbl rejects, is logged and
            ' skipped so the other rows still load.
            Try
                item = New ListViewItem

                item.Text = dr("Nome")
                ' The item key holds the id that the lookup overrides convert back with CInt.
                item.Name = dr("IDGas")

                item.SubItems.Add(Gas.FamigliaToString(CInt(dr("Famiglia"))))
                item.SubItems.Add(CDbl(dr("PotCalorificoInf")).ToString("N0"))
                item.SubItems.Add(CDbl(dr("PotCalorificoSup")).ToString("N0"))
                item.SubItems.Add(CDbl(dr("Densita")).ToString("N3"))
                item.SubItems.Add(CDbl(dr("Viscosita")).ToString("N2"))
                item.SubItems.Add(CDbl(dr("Massa")).ToString("N4"))

                itemsCollection.Add(item)
            Catch ex As Exception
                Log.WriteException(ex)
            End Try
        Next dr
    End Sub

    Protected Overrides Function GetIDElementoItem(ByVal item As System.Windows.Forms.ListViewItem) As Integer
        If item Is Nothing Then
            Return -1
        Else
            Return CInt(item.Name)
        End If
    End Function

    Protected Overrides Function GetDataRowElementoItem(ByVal item As System.Windows.Forms.ListViewItem) As System.Data.DataRow
        If item Is Nothing Then
            Return Nothing
        Else
            ' Rereads the row from the database by id, so the formatted subitem text is never
            ' parsed back.
            Return DAGas.GetGas(nomeDb, CInt(item.Name))
        End If
    End Function

    Public Overrides Sub Elimina()
        ' Delete errors are logged and not rethrown, so callers get no sign of failure; Finally
        ' restores the cursor in both cases.
        Cursor.Current = Cursors.WaitCursor

        Try
            DAGas.Delete(nomeDb, Me.GetIDElementoSelezionato)
        Catch ex As Exception
            Log.WriteException(ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
