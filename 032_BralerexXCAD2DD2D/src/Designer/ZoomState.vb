Namespace Designer
    ''' <summary>
    ''' One saved view of the designer: the scale and the start points of the vertical (Top) and
    ''' horizontal (Left) rulers.
    ''' </summary>
    Public Class ZoomState
        Public Property ScaleFactor As Single
        Public Property Top As Integer
        Public Property Left As Integer

        Public Sub New()
            ScaleFactor = 1
        End Sub

        Public Sub New(ScaleFactor As Single, Top As Integer, Left As Integer)
            Me.ScaleFactor = ScaleFactor
            Me.Top = Top
            Me.Left = Left
        End Sub
    End Class
End Namespace
