''' <summary>
''' Sorts nodes of an advanced tree control by one cell. NodeSorter_Cell maps each sort kind to a
''' cell index, a text-or-tag choice and a direction. Its IComparer.Compare delegates to the shared
''' Ordinamento.Compare and swaps the arguments for descending order. Ordinamento.Compare compares
''' numerically when both values are numeric and as strings otherwise, and it ranks nodes lacking
''' the cell by their cell count.
''' </summary>
<Serializable()> Public Class Ordinamento


    Enum E_TIPO_ORDINAMENTO
        Nome_ASC
        Nome_DESC

        ZONE_Sup_ASC
        ZONE_Sup_DESC

        STR_Spess_ASC
        STR_Spess_DESC

        STR_Area_ASC
        STR_Area_DESC

        STR_U_ASC
        STR_U_DESC
        STR_C_ASC
        STR_C_DESC
        STR_Uso_ASC
        STR_Uso_DESC
    End Enum

    ''' <summary>
    ''' Numeric values compare by number, so "10" against "9" returns 1 where a string comparison
    ''' would return -1. If either node lacks the cell, the node with fewer cells ranks first: 3
    ''' cells against 8 with nCell 5 returns -1.
    ''' </summary>
    Public Shared Function Compare(nodex As DevComponents.AdvTree.Node, nodeY As DevComponents.AdvTree.Node, nCell As Integer, text As Boolean) As Integer
        On Error Resume Next
        If (nodex.Cells.Count <= nCell) OrElse (nodeY.Cells.Count <= nCell) Then
            If nodex.Cells.Count < nodeY.Cells.Count Then Return -1
            If nodex.Cells.Count > nodeY.Cells.Count Then Return 1
            Return 0
        End If
        ' The text flag selects either the cell's visible text or its Tag, and the Tag must
        ' convert to a string.
        Dim sx As String = IIf(text, nodex.Cells(nCell).Text, nodex.Cells(nCell).Tag)
        Dim sy As String = IIf(text, nodeY.Cells(nCell).Text, nodeY.Cells(nCell).Tag)
        If IsNumeric(sx) AndAlso IsNumeric(sy) Then
            If CDbl(sx) < CDbl(sy) Then Return -1
            If CDbl(sx) > CDbl(sy) Then Return 1
            Return 0
        End If
        If sx < sy Then Return -1
        If sx > sy Then Return 1
        Return 0
    End Function

End Class
<Serializable()> Public Class NodeSorter_Cell
    Implements System.Collections.IComparer
    ''' <summary>
    ''' Public so callers can read the chosen kind. Changing it later does not update the cell
    ''' settings, which only the constructor sets.
    ''' </summary>
    Public TipoOrdinamento As Ordinamento.E_TIPO_ORDINAMENTO
    Private nrCella As Integer = 0
    Private testo As Boolean = True
    Private asc As Boolean = True

    ''' <summary>
    ''' Zone area sorts on the Tag of cell 1, and every other kind sorts on cell text. A kind not
    ''' listed keeps the defaults: cell 0, text, ascending.
    ''' </summary>
    Public Sub New(tipo As Ordinamento.E_TIPO_ORDINAMENTO)
        TipoOrdinamento = tipo
        Select Case TipoOrdinamento
            Case Ordinamento.E_TIPO_ORDINAMENTO.Nome_ASC
                nrCella = 0 : testo = True : asc = True

            Case Ordinamento.E_TIPO_ORDINAMENTO.Nome_DESC
                nrCella = 0 : testo = True : asc = False

            Case Ordinamento.E_TIPO_ORDINAMENTO.ZONE_Sup_ASC
                nrCella = 1 : testo = False : asc = True
            Case Ordinamento.E_TIPO_ORDINAMENTO.ZONE_Sup_DESC
                nrCella = 1 : testo = False : asc = False

            Case Ordinamento.E_TIPO_ORDINAMENTO.STR_Spess_ASC
                nrCella = 5 : testo = True : asc = True
            Case Ordinamento.E_TIPO_ORDINAMENTO.STR_Spess_DESC
                nrCella = 5 : testo = True : asc = False

            Case Ordinamento.E_TIPO_ORDINAMENTO.STR_Area_ASC
                nrCella = 6 : testo = True : asc = True
            Case Ordinamento.E_TIPO_ORDINAMENTO.STR_Area_DESC
                nrCella = 6 : testo = True : asc = False

            Case Ordinamento.E_TIPO_ORDINAMENTO.STR_U_ASC
                nrCella = 7 : testo = True : asc = True
            Case Ordinamento.E_TIPO_ORDINAMENTO.STR_U_DESC
                nrCella = 7 : testo = True : asc = False

            Case Ordinamento.E_TIPO_ORDINAMENTO.STR_C_ASC
                nrCella = 8 : testo = True : asc = True
            Case Ordinamento.E_TIPO_ORDINAMENTO.STR_C_DESC
                nrCella = 8 : testo = True : asc = False

            Case Ordinamento.E_TIPO_ORDINAMENTO.STR_Uso_ASC
                nrCella = 9 : testo = True : asc = True
            Case Ordinamento.E_TIPO_ORDINAMENTO.STR_Uso_DESC
                nrCella = 9 : testo = True : asc = False
        End Select
    End Sub

    Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        On Error Resume Next
        If asc Then
            Compare = Ordinamento.Compare(x, y, nrCella, testo)
        Else
            ' Descending order comes from swapping x and y rather than negating the result.
            Compare = Ordinamento.Compare(y, x, nrCella, testo)
        End If

    End Function
End Class
