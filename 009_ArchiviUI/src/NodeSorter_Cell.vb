''' <summary>
''' Orders AdvTree nodes by one cell chosen from a sort mode. The constructor maps each
''' E_TIPO_ORDINAMENTO value to a cell index, a text flag and a direction. Compare passes the nodes,
''' the cell index and the text flag to TERMOLOG.Archivi.Ordinamento.Compare. For descending modes
''' it swaps the two nodes, which reverses the order.
''' </summary>
<Serializable()> Public Class NodeSorter_Cell
    Implements System.Collections.IComparer

    Dim nrCella As Integer = 0
    Dim testo As Boolean = True
    Dim asc As Boolean = True
    Public TipoOrdinamento As E_TIPO_ORDINAMENTO
    Sub New(ByVal ordinamento As E_TIPO_ORDINAMENTO)
        TipoOrdinamento = ordinamento
        ' Any mode not listed here keeps the field defaults: cell 0, compared as text, ascending.
        Select Case TipoOrdinamento
            Case E_TIPO_ORDINAMENTO.nome_asc
                nrCella = 1
                testo = True
                asc = True
            Case E_TIPO_ORDINAMENTO.nome_desc
                nrCella = 1
                testo = True
                asc = False
            Case E_TIPO_ORDINAMENTO.codice_asc
                nrCella = 0
                testo = True
                asc = True
            Case E_TIPO_ORDINAMENTO.codice_desc
                nrCella = 0
                testo = True
                asc = False
            Case E_TIPO_ORDINAMENTO.S_asc
                nrCella = 3
                testo = False
                asc = True
            Case E_TIPO_ORDINAMENTO.s_desc
                nrCella = 3
                testo = False
                asc = False
            Case E_TIPO_ORDINAMENTO.U_asc
                nrCella = 2
                testo = True
                asc = True
            Case E_TIPO_ORDINAMENTO.U_desc
                nrCella = 2
                testo = True
                asc = False
            ' The Data modes leave testo at its initial True, so cell 8 is passed as text.
            Case E_TIPO_ORDINAMENTO.Data_asc
                nrCella = 8
                asc = True
            Case E_TIPO_ORDINAMENTO.Data_desc
                nrCella = 8
                asc = False
        End Select
    End Sub
    Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        ' Ritorno starts at 0. Because errors resume at the next line, a failed cast or compare
        ' leaves it 0, so that pair of nodes counts as equal.
        Dim Ritorno As Integer
        ' Trap any exceptions and return to normal flow.
        On Error Resume Next

        If asc Then
            Ritorno = TERMOLOG.Archivi.Ordinamento.Compare(DirectCast(x, DevComponents.AdvTree.Node), DirectCast(y, DevComponents.AdvTree.Node), nrCella, testo)
        Else
            ' x and y are swapped here, so the same ascending compare yields descending order.
            Ritorno = TERMOLOG.Archivi.Ordinamento.Compare(DirectCast(y, DevComponents.AdvTree.Node), DirectCast(x, DevComponents.AdvTree.Node), nrCella, testo)
        End If
        Return Ritorno
    End Function


End Class
