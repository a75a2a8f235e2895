' Stand-in for Syncfusion.Styles.StyleInfoBase: the base of the style objects (a grid cell's GridStyleInfo).
' Disposing a style releases the style object only; the cell it came from keeps its values. The stand-in's
' styles hold no resources of their own, so there is nothing further to release.
Namespace Syncfusion.Styles
    Public MustInherit Class StyleInfoBase
        Implements System.IDisposable

        Public Sub Dispose() Implements System.IDisposable.Dispose
            Dispose(True)
            System.GC.SuppressFinalize(Me)
        End Sub

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        End Sub
    End Class
End Namespace
