' Stand-in for WW.Cad.Base.DxfMessage: a remark found while validating a model.
Namespace WW.Cad.Base
    Public Class DxfMessage
        Public Property Text As String

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub
    End Class
End Namespace
