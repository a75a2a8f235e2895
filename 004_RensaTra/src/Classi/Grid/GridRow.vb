Namespace Classi.Grid

    ''' <summary>
    ''' A row of a LogicalGrid: its header text and visibility. Once added (LogicalGrid.AggiungiRiga) its visibility is
    ''' the grid's.
    ''' </summary>
    Public Class GridRow
        Friend Griglia As Controlli.LogicalGrid
        Friend Indice As Integer
        Private _hidden As Boolean

        Public Property Text As String = ""

        Public Property Hidden As Boolean
            Get
                Return If(Griglia Is Nothing, _hidden, Griglia.HideRows(Indice))
            End Get
            Set(value As Boolean)
                _hidden = value
                If Griglia IsNot Nothing Then Griglia.HideRows(Indice) = value
            End Set
        End Property

    End Class

End Namespace
