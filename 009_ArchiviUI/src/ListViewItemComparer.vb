' Compares two ListView rows by the text of one subitem column, either as numbers or as strings,
' in ascending or descending order. It implements IComparer, so a ListView can use it as its item
' sorter. The column, direction and numeric mode are fixed when it is constructed, and the Column
' and Ascendente properties read the first two back.
Imports LOGICAL.GestioneStringhe.Gestore_stringhe
' Implements the manual sorting of items by columns.
Friend Class ListViewItemComparer
#Region "Membri"
    Implements IComparer

    Private col As Integer
    Private ascende As Boolean
    Private numerico As Boolean
#End Region

#Region "Proprieta"
    Public ReadOnly Property Column() As Integer
        Get
            Column = col
        End Get
    End Property

    Public ReadOnly Property Ascendente() As Boolean
        Get
            Ascendente = ascende
        End Get

    End Property
#End Region

#Region "Costruttori"
    ''' <summary>
    ''' Leaves ascende and numerico False, so this comparer sorts column 0 as text in descending
    ''' order.
    ''' </summary>
    Public Sub New()
        col = 0
    End Sub

    Public Sub New(ByVal column As Integer, ByVal ascendente As Boolean, ByVal _numerico As Boolean)
        col = column
        ascende = ascendente
        numerico = _numerico
    End Sub
#End Region

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' Both values start at 0 and stay 0 when a cell is not numeric. For example, comparing
        ' "abc" with "5" ascending gives 0 < 5, which returns -1.
        Dim item1, item2 As Double
        If numerico Then
            ' col must be a valid SubItems index for both items, or the indexer throws.
            If IsNumeric(CType(x, System.Windows.Forms.ListViewItem).SubItems(col).Text) Then
                item1 = CType(CType(x, System.Windows.Forms.ListViewItem).SubItems(col).Text, Double)
            End If
            If IsNumeric(CType(y, System.Windows.Forms.ListViewItem).SubItems(col).Text) Then
                item2 = CType(CType(y, System.Windows.Forms.ListViewItem).SubItems(col).Text, Double)
            End If
            If ascende Then
                If item1 < item2 Then
                    Return -1
                ElseIf item1 > item2 Then
                    Return 1
                Else
                    Return 0
                End If
            Else
                If item1 > item2 Then
                    Return -1
                ElseIf item1 < item2 Then
                    Return 1
                Else
                    Return 0
                End If
            End If
        Else
            If ascende = True Then
                ' String.Compare uses the current culture.
                Return System.String.Compare(CType(x, System.Windows.Forms.ListViewItem).SubItems(col).Text, CType(y, System.Windows.Forms.ListViewItem).SubItems(col).Text)
            Else
                ' Descending order swaps the arguments instead of negating the result.
                Return System.String.Compare(CType(y, System.Windows.Forms.ListViewItem).SubItems(col).Text, CType(x, System.Windows.Forms.ListViewItem).SubItems(col).Text)
            End If
        End If
    End Function
End Class
