' Lists thermostatic valves in a search control built on SearchControlList. Outside design mode,
' the constructor records the program's database name and hides the graphics and detail panels.
' RicercaItem reads every valve and fills the list, splitting the items into a favourites group
' and an archive group. GetIDElementoItem and GetDataRowElementoItem turn a list item back into
' its ID or into a row read fresh from the database. RicercaLookup builds a lookup table that all
' instances share and reuse.
Imports RensaTra.SearchAndEdit
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Public Class UcRicercaValvolaTermostatica
	Inherits SearchControlList

#Region "Private"
	Private nomeDb As String
	''' <summary>
	''' Shared by every instance of the control, so one lookup table serves them all. It stays
	''' Nothing until RicercaLookup first runs.
	''' </summary>
	Private Shared DTLookup As DataTable
#End Region

#Region "Init"
	Public Sub New()
		Me.InitializeComponent()
		' The database name and the hidden panels are set only when DesignMode is False.
		If Me.DesignMode = False Then
			Me.nomeDb = Programma.Nome_db
            MyBase.GraficaVisible = False
            MyBase.DettaglioVisible = False
        End If
	End Sub

	Public Overrides Function GetVisibilitaBottoni() As System.Collections.Generic.Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)
		' Dictionary.Add throws if the base dictionary already holds one of these six keys.
		Dim listaBottoni As Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean) = MyBase.GetVisibilitaBottoni
		listaBottoni.Add(UcSearchAndEdit.BottoniToolbar.cmdNuovo, True)
		listaBottoni.Add(UcSearchAndEdit.BottoniToolbar.cmdModifica, True)
		listaBottoni.Add(UcSearchAndEdit.BottoniToolbar.cmdDettaglio, True)
		listaBottoni.Add(UcSearchAndEdit.BottoniToolbar.cmdElimina, True)
        listaBottoni.Add(UcSearchAndEdit.BottoniToolbar.cmdCopia, True)
        listaBottoni.Add(UcSearchAndEdit.BottoniToolbar.cmdStampa, True)
		Return listaBottoni
	End Function

	Protected Overrides Sub InitColonneLista(ByRef columnsColletion As ListView.ColumnHeaderCollection)
		' Produttore takes the width left after the scrollbar, a 5-pixel margin and the 600 pixels
		' of the other three columns (200+300+100). For example, a 1000-pixel list with a 17-pixel
		' scrollbar gives 1000-17-5-600 = 378.
		columnsColletion.Add("Produttore", Me.ListRicerca.Width - SystemInformation.VerticalScrollBarWidth - 5 - 600, HorizontalAlignment.Left)
		columnsColletion.Add("Modello", 200, HorizontalAlignment.Left)
		columnsColletion.Add("Descrizione", 300, HorizontalAlignment.Left)
		columnsColletion.Add("∆p [bar]", 100, HorizontalAlignment.Right)
	End Sub

	Protected Overrides Sub InitComboOrdine(comboItemsCollection As ComboBox.ObjectCollection)
		comboItemsCollection.Add("Produttore (A-Z)")
		comboItemsCollection.Add("Produttore (Z-A)")
	End Sub

#End Region

#Region "Ricerca - Lookup"

	Protected Overrides Sub RicercaItem(ByRef itemsCollection As ListView.ListViewItemCollection, Optional campoRicerca As String = "", Optional mostraPreferiti As Boolean = False, Optional ordineIndex As Integer = -1)

		' Both groups are rebuilt on every call, but they are shown only when mostraPreferiti is
		' True.
		MyBase.ListRicerca.ShowGroups = mostraPreferiti
		MyBase.ListRicerca.Groups.Clear()

		Dim ListViewGroup1 As New ListViewGroup
		ListViewGroup1.Header = My.Resources.Preferiti
		MyBase.ListRicerca.Groups.Add(ListViewGroup1)

		Dim ListViewGroup2 As New ListViewGroup
		ListViewGroup2.Header = My.Resources.Elementi_in_archivio
		MyBase.ListRicerca.Groups.Add(ListViewGroup2)

        Dim item As ListViewItem
		Dim coll As New clCollezioneValvoleTermostatiche
		' Reads the whole collection with an empty filter and ascending order.
		coll.readFromDB(Nothing, "", " ASC", 0)
		For Each elemento As clValvolaTermostatica In coll
			item = New ListViewItem
			' The ID is kept in Name as text, and the two item-conversion methods below read it
			' back as a number.
			item.Name = elemento.ID
			' A DBNull Marca or Modello becomes empty text so that the column still gets a cell.
			If elemento.Marca IsNot System.DBNull.Value Then
				item.Text = elemento.Marca
			Else
				item.Text = ""
			End If
			If elemento.Modello IsNot System.DBNull.Value Then
				item.SubItems.Add(elemento.Modello)
			Else
				item.SubItems.Add("")
			End If
			item.SubItems.Add(elemento.Descrizione)
			item.SubItems.Add(elemento.PressioneDifferenzialeMassima)
			If elemento.Preferito = True Then
				item.Group = ListViewGroup1
			Else
				item.Group = ListViewGroup2
			End If
			itemsCollection.Add(item)
		Next

		ListViewGroup2 = Nothing
		ListViewGroup1 = Nothing

	End Sub

	Protected Overrides Function GetIDElementoItem(item As ListViewItem) As Integer
		If item Is Nothing Then Return -1
		' Returns -1 when no item is given. Otherwise it returns the ID that RicercaItem stored in
		' Name.
		Return item.Name
	End Function

	Protected Overrides Function GetDataRowElementoItem(item As ListViewItem) As DataRow
		If item Is Nothing Then Return Nothing

		' Reads the valve again from the database instead of using the list's cell text.
		Dim valvola As New clValvolaTermostatica
		valvola.readFromDB(CInt(item.Name))

		Dim tb1 As New DataTable
		tb1.Columns.Add("IdValvola", GetType(Integer))
		tb1.Columns.Add("Marca")
		tb1.Columns.Add("Modello")
		tb1.Columns.Add("Descrizione")

		Dim row As DataRow
		' The row comes from a new table and is not added to that table's Rows. Its Descrizione
		' uses the same combined format as RicercaLookup.
		row = tb1.NewRow
		row.Item("IdValvola") = valvola.ID
		row.Item("Marca") = valvola.Marca
		row.Item("Modello") = valvola.Modello
		row.Item("Descrizione") = valvola.Marca & " - " & valvola.Modello & " - " & valvola.Descrizione

		Return row

	End Function
#End Region

#Region "Metodi Public"
    Public Overrides Sub Elimina()
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Deletes the selected ID from the ValvoleTermostatiche table. An exception is only
            ' logged, so the caller gets no sign of failure. The Finally block restores the cursor
            ' in every case.
            clHelperDBSqlCE.Elimina(Nothing, "ValvoleTermostatiche", Me.GetIDElementoSelezionato)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

	''' <summary>
	''' Popola una lista di elementi da utilizzare nel combolookup
	''' </summary>
	Public Overrides Function RicercaLookup(Optional forza As Boolean = True) As DataTable
		' Because forza defaults to True, the cached table is reused only when a caller passes
		' False and the table already exists.
		If DTLookup IsNot Nothing AndAlso forza = False Then
			Return DTLookup
		End If

		' The table is replaced before the read. If the read fails, the table returned holds only
		' the rows added before the exception.
		DTLookup = New DataTable("ValvoleTermostatiche")
		DTLookup.Columns.Add("IdValvola", GetType(Integer))
		DTLookup.Columns.Add("Marca")
		DTLookup.Columns.Add("Modello")
		DTLookup.Columns.Add("Descrizione")

		Try
			Dim coll As New clCollezioneValvoleTermostatiche
            coll.readFromDB(Nothing, "", " ASC", 0)
            Dim row As DataRow
            For Each valvola As clValvolaTermostatica In coll
                row = DTLookup.NewRow
                row("IdValvola") = valvola.ID
                row("Marca") = valvola.Marca
                row("Modello") = valvola.Modello
                ' For example, Marca "A", Modello "B" and Descrizione "C" give "A - B - C".
                row("Descrizione") = valvola.Marca & " - " & _
                                        valvola.Modello & " - " & _
                                        valvola.Descrizione
                DTLookup.Rows.Add(row)
            Next

			Return DTLookup

		Catch ex As Exception
            LogWriter.Log.WriteException(ex)

			Return DTLookup
		End Try

	End Function

End Class
