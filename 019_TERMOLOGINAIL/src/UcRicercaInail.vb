' Lists the records returned by DAInail.GetInailRicerca in a five-column ListView, offers province
' and office as the two sort choices, and turns on the search, details and print toolbar buttons.
' Each row stores its IDinail value in its Name. This lets GetIDElementoItem and
' GetDataRowElementoItem turn a selected row back into an ID, or into a DataRow fetched fresh
' through DAInail.GetInail. The constructor reads the database name once, and every query uses it.
Option Explicit On
Imports System.Windows.Forms
Imports RensaTra.SearchAndEdit
Imports System.Windows.Forms.ListView
Imports System.Data.SqlServerCe
Imports TERMOLOG.INAIL.ArchivioGenerale
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti

Public Class UcRicercaInail

    Private nomeDb As String

    Public Sub New()

        MyBase.New()
        ' Chiamata necessaria per il Progettista.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If Not (Me.DesignMode) Then
            ' This runs only at run time; in the designer nomeDb stays Nothing.
            nomeDb = Programma.Nome_db()
            Me.DettaglioVisible = False
            Me.PreferitiVisible = False
            Me.GraficaVisible = False
        End If
    End Sub

    Public Overrides Function GetVisibilitaBottoni() As System.Collections.Generic.Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)
        Dim dic As Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean) = MyBase.GetVisibilitaBottoni()
        ' Add throws if the base dictionary already holds one of these keys.
        dic.Add(UcSearchAndEdit.BottoniToolbar.RICERCA, True)
        dic.Add(UcSearchAndEdit.BottoniToolbar.DETTAGLI, True)
        dic.Add(UcSearchAndEdit.BottoniToolbar.STAMPA, True)
        Return dic
    End Function

    Protected Overrides Sub InitColonneLista(ByRef columnsColletion As System.Windows.Forms.ListView.ColumnHeaderCollection)
        Dim ch As ColumnHeader
        ch = New ColumnHeader
        ch.Text = "PROVINCIA"
        ch.TextAlign = HorizontalAlignment.Left
        ch.Width = 170
        columnsColletion.Add(ch)

        ch = New ColumnHeader
        ch.Text = "SEDE DI RIFERIMENTO"
        ch.TextAlign = HorizontalAlignment.Left
        ch.Width = 170
        columnsColletion.Add(ch)

        ch = New ColumnHeader
        ch.Text = "INDIRIZZO"
        ch.TextAlign = HorizontalAlignment.Left
        ch.Width = 170
        columnsColletion.Add(ch)

        ch = New ColumnHeader
        ch.Text = "TELEFONO"
        ch.TextAlign = HorizontalAlignment.Left
        ch.Width = 100
        columnsColletion.Add(ch)

        ch = New ColumnHeader
        ch.Text = "EMAIL"
        ch.TextAlign = HorizontalAlignment.Left
        ch.Width = 170
        columnsColletion.Add(ch)

        ' The widths set above are replaced here: the list width, minus the scrollbar and a
        ' 5-pixel margin, is split evenly; for example, width 900 with a 17-pixel scrollbar gives
        ' 878 / 5 = 175.6, which CInt rounds to 176.
        Dim sizeTotale As Integer = Me.listRicerca.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth - 5
        Dim sizeColonna As Integer = CInt(sizeTotale / columnsColletion.Count)
        For Each col As ColumnHeader In columnsColletion
            col.Width = sizeColonna
        Next


    End Sub

    Protected Overrides Sub InitComboOrdine(ByVal comboItemsCollection As System.Windows.Forms.ComboBox.ObjectCollection)
        comboItemsCollection.Add("Provincia")
        comboItemsCollection.Add("Sede")
    End Sub


    Protected Overrides Sub RicercaItem(ByRef itemsCollection As System.Windows.Forms.ListView.ListViewItemCollection, Optional ByVal campoRicerca As String = "", Optional ByVal mostraPreferiti As Boolean = False, Optional ByVal ordineIndex As Integer = -1)
        Me.ListRicerca.ShowGroups = False
        Me.ListRicerca.Groups.Clear()
        ' Index 0 sorts by Provincia; any other index, including the default -1, sorts by Sede.
        Dim ordine As String = CStr(IIf(ordineIndex = 0, "Provincia", "Sede"))

        Dim dtInail As DataTable = DAInail.GetInailRicerca(nomeDb, campoRicerca, ordine)
        Dim listItem As ListViewItem
        For Each drInail As DataRow In dtInail.Rows
            ' If a row fails to convert, for example when CStr meets a DBNull Provincia or
            ' IDinail, it is logged and skipped so the remaining rows still load.
            Try
                listItem = New ListViewItem()
                listItem.Text = CStr(drInail("Provincia"))
                ' The record ID kept here is what the two lookup methods below parse back with
                ' CInt.
                listItem.Name = CStr(drInail("IDinail"))

                listItem.SubItems.Add(drInail("Sede"))
                listItem.SubItems.Add(drInail("Indirizzo"))
                listItem.SubItems.Add(drInail("Tel"))
                listItem.SubItems.Add(drInail("Email"))
                itemsCollection.Add(listItem)
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            End Try
        Next

    End Sub

    Protected Overrides Function GetIDElementoItem(ByVal item As ListViewItem) As Integer
        ' A result of -1 means no item is selected.
        If item Is Nothing Then Return -1
        Return CInt(item.Name)
    End Function

    Protected Overrides Function GetDataRowElementoItem(ByVal item As System.Windows.Forms.ListViewItem) As System.Data.DataRow
        If item Is Nothing Then Return Nothing
        Return DAInail.GetInail(nomeDb, CInt(item.Name))
    End Function

End Class
