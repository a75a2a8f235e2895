' Shows search results in a ListView and leaves the data work to overridable hooks that subclasses
' fill in. InitPannelloRicerca sets up the list, its columns (InitColonneLista) and its images
' (CaricaImmagini). Ricerca clears the list and has RicercaItem fill it. The selection queries
' turn the first selected item into an ID or DataRow through GetIDElementoItem and
' GetDataRowElementoItem. The default hooks do nothing and return -1 or Nothing, so a subclass
' must override them before the list shows or returns anything.
Imports System.Data

Imports RensaTra.HelperImmagini
Namespace SearchAndEdit
Public Class SearchControlList

    ''' <summary>
    ''' Protected, so only derived classes can create it; InitializeComponent must run first because
    ''' every other member uses ListRicerca.
    ''' </summary>
    Protected Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

    End Sub

    Private Sub SearchControlList_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Resize can fire before the designer has created the list, so the handler returns early;
        ' otherwise the columns are rebuilt through InitColonneLista on every resize.
        If Me.ListRicerca Is Nothing Then Return
        Me.ListRicerca.BeginUpdate()
        Me.ListRicerca.Columns.Clear()
        InitColonneLista(ListRicerca.Columns)
        ListRicerca.EndUpdate()

    End Sub

    ''' <summary>
    ''' Items are cleared first, then RicercaItem fills them. The Finally block turns drawing back
    ''' on and restores the cursor even if RicercaItem throws.
    ''' </summary>
    Protected Overrides Sub Ricerca(Optional campoRicerca As String = "", Optional mostraPreferiti As Boolean = False, Optional ordineIndex As Integer = -1)
        Me.ListRicerca.Cursor = Cursors.WaitCursor
        Me.ListRicerca.Items.Clear()

        Me.ListRicerca.BeginUpdate()
        Try
        RicercaItem(Me.ListRicerca.Items, campoRicerca, mostraPreferiti, ordineIndex)
        If Me.ListRicerca.Items.Count > 0 Then Me.ListRicerca.EnsureVisible(0)
        Finally
        Me.ListRicerca.EndUpdate()

        Me.ListRicerca.Cursor = Cursors.Default
        End Try

    End Sub

    Public Overrides Function GetIDElementoSelezionato() As Integer
        ' MultiSelect is False, so index 0 is the only possible selection; with no selection the
        ' result is -1.
        If ListRicerca.SelectedItems.Count > 0 Then
            Return GetIDElementoItem(ListRicerca.SelectedItems(0))
        End If
        Return -1

    End Function

    Public Overrides Function GetDataRowElementoSelezionato() As DataRow
        ' Returns Nothing when no row is selected.
        If ListRicerca.SelectedItems.Count > 0 Then
            Return GetDataRowElementoItem(ListRicerca.SelectedItems(0))
        End If
        Return Nothing
    End Function


    Protected Overrides Sub InitPannelloRicerca()
        If Me.ListRicerca Is Nothing Then Return
        Me.ListRicerca.BeginUpdate()
        Me.ListRicerca.BackColor = Color.White
        Me.ListRicerca.FullRowSelect = True
        Me.ListRicerca.HideSelection = False
        Me.ListRicerca.MultiSelect = False
        Me.ListRicerca.View = View.Details

        Me.ListRicerca.Columns.Clear()
        InitColonneLista(ListRicerca.Columns)
        CaricaImmagini(ImageListLista)
        Me.ListRicerca.EndUpdate()
    End Sub

    Protected Overrides Sub CambiaModalitaVisualizzazione(grafica As Boolean)

        ' grafica True gives the large-icon view, False the detail view.
        Me.ListRicerca.View = IIf(grafica, View.LargeIcon, View.Details)
        Me.ListRicerca.Refresh()
    End Sub

    ''' <summary>
    ''' Permette di settare contextmenustrip  
    ''' </summary>
    Public Overrides Sub SetContextMenu(ByRef menu As ContextMenuStrip)
        ' When AbilitaContextMenu is False, the list keeps the menu it already had.
        If Me.AbilitaContextMenu Then
            Me.ListRicerca.ContextMenuStrip = menu
        End If
    End Sub


    Protected Overridable Sub RicercaItem(ByRef itemsCollection As ListView.ListViewItemCollection, Optional campoRicerca As String = "", Optional mostraPreferiti As Boolean = False, Optional ordineIndex As Integer = -1)
    End Sub


    Protected Overridable Function GetIDElementoItem(item As ListViewItem) As Integer
        Return -1
    End Function

    Protected Overridable Function GetDataRowElementoItem(item As ListViewItem) As DataRow
        Return Nothing
    End Function

    Protected Overridable Sub OnAfterItemSelect(item As ListViewItem)
    End Sub

    Protected Overridable Sub InitColonneLista(ByRef columnsColletion As ListView.ColumnHeaderCollection)
    End Sub

    Protected Overridable Sub CaricaImmagini(ByRef listaImmagini As ImageList)
    End Sub


    Private Sub ListRicerca_DoubleClick(sender As Object, e As EventArgs) Handles ListRicerca.DoubleClick
        RaiseEleElementoDoubleClick()
    End Sub

    Private Sub ListRicerca_KeyDown(sender As Object, e As KeyEventArgs) Handles ListRicerca.KeyDown
        ' Passes keys pressed in the list to the control's own OnKeyDown, so the control's KeyDown
        ' handlers also see them.
        MyBase.OnKeyDown(e)
    End Sub

    Private Sub ListRicerca_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListRicerca.SelectedIndexChanged
        ' The event also fires when the selection is cleared, so an OnAfterItemSelect override
        ' must handle Nothing.
        If ListRicerca.SelectedItems.Count > 0 Then
            OnAfterItemSelect(ListRicerca.SelectedItems(0))
        Else
            OnAfterItemSelect(Nothing)
        End If
    End Sub


    Protected Function GetIndexImageList(keyImmagine As String) As Integer
        ' Finds the image index for the key inside ImageListLista, the list that CaricaImmagini
        ' fills.
        Return HelperImmagini.HelperImmagini.GetIndexImageListByKey(ImageListLista, keyImmagine)
    End Function

End Class
End Namespace
