Partial Public Class clCollezioneCombustibili
    Implements IDisposable

    ''' <summary>Empties the list once the caller is done with it.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Clear()
    End Sub
End Class
