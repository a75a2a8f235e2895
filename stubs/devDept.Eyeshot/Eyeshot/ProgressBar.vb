' Stand-in for devDept.Eyeshot's ProgressBar: the work progress shown over a model. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class ProgressBar
        Public Enum styleType
            None
            Circular
            Linear
        End Enum

        Public Property Visible As Boolean = True

        Public Sub New(ParamArray settings As Object())
        End Sub
    End Class
End Namespace
