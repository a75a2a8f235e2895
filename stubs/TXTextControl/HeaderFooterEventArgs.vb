' Stand-in for TXTextControl.HeaderFooterEventArgs: the data of an event about a HeaderFooter.
Namespace TXTextControl
    Public Class HeaderFooterEventArgs
        Inherits EventArgs

        Public Sub New(item As HeaderFooter)
            HeaderFooter = item
        End Sub

        Public ReadOnly Property HeaderFooter As HeaderFooter
    End Class
End Namespace
