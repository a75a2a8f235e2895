' Stand-in for Syncfusion.DocIO.DLS.BlockContentControl: a content control around paragraphs and tables.
Namespace Syncfusion.DocIO.DLS
    Public Class BlockContentControl
        Inherits Entity

        Public Sub New()
            TextBody = New WTextBody() With {.Owner = Me}
        End Sub

        Public Property TextBody As WTextBody

        Public Overrides ReadOnly Property EntityType As EntityType
            Get
                Return EntityType.BlockContentControl
            End Get
        End Property

        Public Overrides Function Clone() As Entity
            Dim c = CType(MyBase.Clone(), BlockContentControl)
            c.TextBody = CType(TextBody.Clone(), WTextBody)
            c.TextBody.Owner = c
            Return c
        End Function
    End Class
End Namespace
