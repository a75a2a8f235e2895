' Shows the VALVOLADETENTORE records of clListaOggettiDisponibili in a search list, filtered by
' text, with favourites grouped apart, and deletes the selected record from the ValvoleDetentori
' table. RicercaItem stores each record's idDB as the list item Name, and GetIDElementoItem and
' GetDataRowElementoItem use that Name later. GetDataRowElementoItem reads the single record from
' the database through clValvoleDetentori. RicercaLookup fills a Shared id, brand, model and
' description table that every instance reuses when called with forza False.
Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe
Imports BRALEREX.Moduli
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Impianti
Public Class UcRicercaValvoleDetentori
    Inherits RensaTra.SearchAndEdit.SearchControlList

    Private nomeDb As String
    ''' <summary>
    ''' One table for all instances; RicercaLookup rebuilds it, or returns it as is when forza is
    ''' False.
    ''' </summary>
    Private Shared DTLookup As DataTable

    Public Sub New()
        InitializeComponent()


        ' The database name and the hidden graph and detail panes are set only outside design
        ' mode.
        If Not DesignMode Then
            Me.nomeDb = Programma.Nome_dbImpianti()
            Me.GraficaVisible = False
            Me.DettaglioVisible = False
        End If
    End Sub

    Public Overrides Function GetVisibilitaBottoni() As Dictionary(Of RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar, Boolean)
        ' Adds six visible buttons to the base map; Dictionary.Add throws if the base map already
        ' contains any of them.
        Dim ret As Dictionary(Of RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar, Boolean) = MyBase.GetVisibilitaBottoni()
        ret.Add(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.Elimina, True)
        ret.Add(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.Modifica, True)
        ret.Add(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.Nuovo, True)
        ret.Add(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.Duplica, True)
        ret.Add(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.Indietro, True)
        ret.Add(RensaTra.SearchAndEdit.UcSearchAndEdit.BottoniToolbar.Preferito, True)
        Return ret
    End Function

    Protected Overrides Sub InitColonneLista(ByRef columnsColletion As ListView.ColumnHeaderCollection)
        ' The first column fills what the four fixed columns (200+200+100+100 = 600), the
        ' scrollbar and a 5-pixel margin leave. For a 1000-pixel list with a 17-pixel scrollbar
        ' that is 1000-17-5-600 = 378.
        columnsColletion.Add(My.Resources.Produttore, Me.ListRicerca.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth - 5 - 600, HorizontalAlignment.Left)

        columnsColletion.Add(My.Resources.Modello, 200, HorizontalAlignment.Left)

        columnsColletion.Add(My.Resources.Nome, 200, HorizontalAlignment.Left)

        columnsColletion.Add(My.Resources.Diametro, 100, HorizontalAlignment.Right)

        columnsColletion.Add("kv [m3/h]", 100, HorizontalAlignment.Right)

    End Sub

    Protected Overrides Sub InitComboOrdine(ByVal comboItemsCollection As ComboBox.ObjectCollection)
        comboItemsCollection.Add("Produttore (A-Z)")
        comboItemsCollection.Add("Produttore (Z-A)")
    End Sub

    Protected Overrides Sub RicercaItem(ByRef itemsCollection As ListView.ListViewItemCollection, Optional campoRicerca As String = "", Optional mostraPreferiti As Boolean = False, Optional ordineIndex As Integer = -1)
        ' New groups are created on each search; items always get one, but grouping is visible
        ' only when mostraPreferiti is True.
        Me.ListRicerca.ShowGroups = mostraPreferiti
        Me.ListRicerca.Groups.Clear()
        Dim groupPreferiti As New ListViewGroup
        groupPreferiti.Header = "Preferiti"
        Me.ListRicerca.Groups.Add(groupPreferiti)
        Dim groupNonPreferiti As New ListViewGroup
        groupNonPreferiti.Header = "Elementi in archivio"
        Me.ListRicerca.Groups.Add(groupNonPreferiti)

        Dim oggetti_disponibili As New clListaOggettiDisponibili
        oggetti_disponibili.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.VALVOLADETENTORE)

        For Each elem In oggetti_disponibili
            ' A record that throws while it is being read or formatted is logged and left out, and
            ' the loop goes on.
            Try
                ' An empty text passes everything; otherwise campoRicerca is looked for,
                ' unchanged, inside the lower-cased Descrizione, Marca and Modello.
                If (campoRicerca = "") OrElse (elem.Descrizione.ToLower.Contains(campoRicerca) = True OrElse elem.Marca.ToLower.Contains(campoRicerca) = True OrElse elem.Modello.ToLower.Contains(campoRicerca) = True) Then
                    Dim it As New ListViewItem
                    ' The id kept here is the key that GetIDElementoItem converts back and
                    ' GetDataRowElementoItem passes to readFromDB.
                    it.Name = elem.idDB
                    it.Text = elem.Marca
                    it.SubItems.Add(elem.Modello)
                    it.SubItems.Add(elem.Nome)
                    it.SubItems.Add(elem.Diametro)
                    it.SubItems.Add(elem.Esponente.ToString("N3"))
                    If elem.Preferito = True Then
                        it.Group = groupPreferiti
                    Else
                        it.Group = groupNonPreferiti
                    End If

                    itemsCollection.Add(it)
                End If
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            End Try

        Next

        groupNonPreferiti = Nothing
        groupPreferiti = Nothing
    End Sub

    Protected Overrides Function GetIDElementoItem(ByVal item As System.Windows.Forms.ListViewItem) As Integer
        If item Is Nothing Then
            Return -1
        Else
            ' Relies on an implicit String-to-Integer conversion of the idDB stored by
            ' RicercaItem; -1 stands for no item.
            Return item.Name
        End If
    End Function

    Protected Overrides Function GetDataRowElementoItem(ByVal item As System.Windows.Forms.ListViewItem) As DataRow
        If item Is Nothing Then
            Return Nothing
        Else
            ' The record is read by id through readFromDB, while the radiator list rescans the
            ' loaded list instead.
            Dim val As New clValvoleDetentori
            val.readFromDB(item.Name, Nothing)

            Dim dtRet As New DataTable()
            dtRet.Columns.Add("IdValvola", GetType(Integer))
            dtRet.Columns.Add("Marca")
            dtRet.Columns.Add("Modello")
            dtRet.Columns.Add("Descrizione")
            ' The row uses dtRet's schema but is not added to dtRet.Rows.
            Dim riga = dtRet.NewRow()
            riga("IdValvola") = val.idDB
            riga("Marca") = val.Marca
            riga("Modello") = val.Modello
            ' Descrizione is built from three fields, so Marca "X", Modello "Y" and Tipo "Z" give
            ' "X - Y - Z", while RicercaLookup copies the record's own Descrizione.
            riga("Descrizione") = val.Marca & " - " & val.Modello & " - " & val.Tipo
            Return riga
        End If
    End Function

    Public Overrides Sub Elimina()
        Cursor.Current = Cursors.WaitCursor
        Try

            ' A failed delete is only logged, and the outer Finally always resets the cursor.
            Try
                clHelperDBSqlCE.Elimina(Nothing, "ValvoleDetentori", Me.GetIDElementoSelezionato)
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            End Try
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Overrides Function RicercaLookup(Optional forza As Boolean = True) As System.Data.DataTable
        ' Because forza defaults to True, a call without arguments always reloads.
        If Not DTLookup Is Nothing AndAlso Not forza Then
            Return DTLookup
        Else
            ' The Shared table is swapped in before loading, so a failed load leaves the other
            ' instances with a partial or empty table.
            DTLookup = New DataTable("VALVOLADETENTORE")
            DTLookup.Columns.Add("IdValvola", GetType(Integer))
            DTLookup.Columns.Add("Marca")
            DTLookup.Columns.Add("Modello")
            DTLookup.Columns.Add("Descrizione")
            Try
                Dim oggetti_disponibili As New clListaOggettiDisponibili
                oggetti_disponibili.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.VALVOLADETENTORE)
                ' With no records the caller gets the empty table just built, which DTLookup
                ' keeps and a later non-forced call returns.
                If oggetti_disponibili.Count = 0 Then Return DTLookup
                For Each elem In oggetti_disponibili
                    Dim dr As DataRow
                    dr = DTLookup.NewRow
                    dr("IdValvola") = elem.idDB
                    dr("Marca") = elem.Marca
                    dr("Modello") = elem.Modello
                    dr("Descrizione") = elem.Descrizione
                    DTLookup.Rows.Add(dr)
                Next
                Return DTLookup
            Catch ex As Exception
                ' The table returned here holds only the rows added before the exception.
                LogWriter.Log.WriteException(ex)
                Return DTLookup
            End Try
        End If
    End Function

End Class
End Namespace
