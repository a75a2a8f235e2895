Namespace Elementi
Partial Public Class clCollezione_PannelliFotovoltaici
    Implements IDisposable

    ''' <summary>Empties the list once the caller is done with it.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Clear()
    End Sub
End Class
End Namespace
