' Stand-in for Syncfusion.Windows.Forms.BannerTextProvider: the hint-text extender of text boxes; the callers only create it (no hint is set).
Namespace Syncfusion.Windows.Forms
    Public Class BannerTextProvider
        Inherits System.ComponentModel.Component

        Public Sub New()
        End Sub

        Public Sub New(container As System.ComponentModel.IContainer)
            container?.Add(Me)
        End Sub
    End Class
End Namespace
