Namespace Elementi
Partial Public Class clCollezione_Anagrafica
    Implements IDisposable

    ''' <summary>Empties the list once the caller is done with it.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Clear()
    End Sub
End Class
End Namespace
