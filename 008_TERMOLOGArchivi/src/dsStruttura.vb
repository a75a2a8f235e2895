''' <summary>
''' Data set of the printed blocks of an estimate: ComputoCommenti holds its comment rows.
''' </summary>
Public Class dsStruttura
    Inherits DataSet

    Public ReadOnly Property ComputoCommenti As New ComputoCommentiDataTable

    Public Sub New()
        Tables.Add(ComputoCommenti)
    End Sub

    Public Class ComputoCommentiDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("ComputoCommenti")
            Columns.Add("IDComputo", GetType(Integer))
            Columns.Add("Testo", GetType(String))
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public Function AddComputoCommentiRow(ByVal IDComputo As Integer, ByVal Testo As String) As DataRow
            Return Rows.Add(IDComputo, Testo)
        End Function
    End Class

End Class
