' Search list for the records returned by DACanaleFumo, built on SearchControlList, whose
' overrides here supply the toolbar buttons, columns, sort choices and rows. The database name
' stored by the constructor is used by both the row-filling method and the lookup method.
' RicercaItem sorts the matching rows and turns each one into a list item whose Name holds the
' record id. GetIDElementoItem and GetDataRowElementoItem read that Name back to identify the
' selected record.
Imports RensaTra.SearchAndEdit
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.CanneFumarie
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.CanneFumarie
Public Class UcRicercaCanale
    Inherits SearchControlList
    Dim nomeDb As String

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        If DesignMode Then Return
        nomeDb = Programma.Nome_db()
        Me.DettaglioVisible = False
        Me.PreferitiVisible = False
        Me.GraficaVisible = False

    End Sub

    Public Overrides Function GetVisibilitaBottoni() As Dictionary(Of UcSearchAndEdit.BottoniToolbar, Boolean)
        Dim visibleButtons = MyBase.GetVisibilitaBottoni()
        ' Dictionary.Add throws if a key already exists, so the base dictionary must not already
        ' contain any of these buttons.
        visibleButtons.Add(UcSearchAndEdit.BottoniToolbar.Modifica, True)
        visibleButtons.Add(UcSearchAndEdit.BottoniToolbar.Elimina, True)
        visibleButtons.Add(UcSearchAndEdit.BottoniToolbar.Duplica, True)
        visibleButtons.Add(UcSearchAndEdit.BottoniToolbar.Conferma, True)
        visibleButtons.Add(UcSearchAndEdit.BottoniToolbar.Annulla, True)
        visibleButtons.Add(UcSearchAndEdit.BottoniToolbar.Stampa, True)
        Return visibleButtons
    End Function

    Protected Overrides Sub InitColonneLista(ByRef columnsColletion As ListView.ColumnHeaderCollection)
        Dim column1 As New ColumnHeader
        column1.Text = "Marca"
        column1.TextAlign = HorizontalAlignment.Left
        column1.Width = 170
        columnsColletion.Add(column1)
        column1 = New ColumnHeader
        column1.Text = "Modello"
        column1.TextAlign = HorizontalAlignment.Left
        column1.Width = 170
        columnsColletion.Add(column1)
        column1 = New ColumnHeader()
        column1.Text = "Nome"
        column1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        column1.Width = 170
        columnsColletion.Add(column1)


        column1 = New ColumnHeader()
        column1.Text = "Forma"
        column1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        column1.Width = 100
        columnsColletion.Add(column1)

        column1 = New ColumnHeader()
        column1.Text = "Tipo"
        column1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        column1.Width = 170
        columnsColletion.Add(column1)

        column1 = New ColumnHeader()
        column1.Text = "Dimensione"
        column1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        column1.Width = 170
        columnsColletion.Add(column1)
        ' The fixed widths above are replaced by an even share of the visible width, e.g. width
        ' 1005 with a 17-pixel scrollbar gives 983 / 6 = 163.83, which is rounded to 164 per
        ' column.
        Dim w As Integer = ListRicerca.Width - SystemInformation.VerticalScrollBarWidth - 5
        w = w / columnsColletion.Count()
        For Each c As ColumnHeader In columnsColletion
            c.Width = w
        Next
        ListRicerca.Font = Programma.fontNuovo
    End Sub

    Protected Overrides Sub InitComboOrdine(ByVal comboItemsCollection As ComboBox.ObjectCollection)
        ' The position in this list is the ordineIndex used by RicercaItem: 0 sorts by produttore,
        ' while any other index, including -1, sorts by modello.
        comboItemsCollection.Add("Marca")
        comboItemsCollection.Add("Modello")
    End Sub

    Protected Overrides Sub RicercaItem(ByRef itemsCollection As ListView.ListViewItemCollection, Optional ByVal campoRicerca As String = "", Optional ByVal mostraPreferiti As Boolean = False, Optional ByVal ordineIndex As Integer = -1)
        ListRicerca.ShowGroups = False
        ListRicerca.Groups.Clear()
        Dim ordine As String = IIf(ordineIndex = 0, "produttore", "modello")
        Dim dtCanali As DataTable = DACanaleFumo.GetCanaliFumiRicerca(nomeDb, campoRicerca, True)
        dtCanali.DefaultView.Sort = ordine
        ' Rows of a DataTable ignore DefaultView.Sort, so the sorted view is copied into a new
        ' table to make the loop follow that order.
        dtCanali = dtCanali.DefaultView.ToTable()
        Dim item As ListViewItem
        For Each row As DataRow In dtCanali.Rows
            ' If one row fails to convert, for example because of a null field, it is logged and
            ' skipped, and the remaining rows are still listed.
            Try
                item = New ListViewItem()
                item.Text = CStr(row("produttore"))
                ' The id is stored in Name because both lookup methods below read it from there.
                item.Name = CStr(row("idcanalefumo"))
                item.SubItems.Add(row("modello"))
                item.SubItems.Add(row("nome"))
                ' Choose is 1-based, so forma 0, 1 and 2 map to the three shape names, and any
                ' other value yields Nothing.
                item.SubItems.Add(Choose(row("forma") + 1, "Rettangolare", "Circolare", "Ellittica"))
                item.SubItems.Add(IIf(row("tipo") = 0, "Monostrato", "Multistrato"))
                ' Only forma 0 shows two measures, e.g. FiInt 200 and FiEst 150 give "200.0 x
                ' 150.0 mm"; every other shape shows only FiInt after the diameter sign.
                If row("forma") = 0 Then
                    item.SubItems.Add(String.Format("{0} x {1} mm", CType(row("FiInt"), Single).ToString("N1"), CType(row("FiEst"), Single).ToString("N1")))
                Else
                    item.SubItems.Add(String.Format("Ø {0} mm", CType(row("FiInt"), Single).ToString("N1")))
                End If
                item.Font = Programma.fontNuovo
                itemsCollection.Add(item)
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            End Try
        Next
    End Sub

    Protected Overrides Function GetIDElementoItem(ByVal item As System.Windows.Forms.ListViewItem) As Integer
        ' -1 marks that no item is selected; otherwise the Name string is converted implicitly to
        ' the Integer id.
        If item Is Nothing Then Return -1
        Return item.Name
    End Function

    Protected Overrides Function GetDataRowElementoItem(ByVal item As System.Windows.Forms.ListViewItem) As System.Data.DataRow
        If item Is Nothing Then Return Nothing
        Return DACanaleFumo.GetCanaleFumo(nomeDb, CType(item.Name, Integer))
    End Function

End Class
End Namespace
