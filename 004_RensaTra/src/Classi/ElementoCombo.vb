Namespace Classi
    ''' <summary>
    ''' An entry of a drop-down list: the value it stands for (Key) and the text it shows.
    ''' </summary>
    Public Class ElementoCombo
        Public Property Key As Integer
        Public Property Text As String = String.Empty

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class
End Namespace
