' Stand-in for Syncfusion.Windows.Forms.Grid.GridBordersInfo: the four borders of a cell.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridBordersInfo
        Public Property Left As GridBorder
        Public Property Right As GridBorder
        Public Property Top As GridBorder
        Public Property Bottom As GridBorder

        Public Sub ResetBottom()
            Bottom = Nothing
        End Sub

        ' All four borders at once.
        Public Property All As GridBorder
            Get
                Return Left
            End Get
            Set(value As GridBorder)
                Left = value : Right = value : Top = value : Bottom = value
            End Set
        End Property

        Public ReadOnly Property HasLeft As Boolean
            Get
                Return Left IsNot Nothing
            End Get
        End Property
        Public ReadOnly Property HasRight As Boolean
            Get
                Return Right IsNot Nothing
            End Get
        End Property

        ' named by part 028 (solar)
        Public Sub ResetLeft()
            Left = Nothing
        End Sub
        Public Sub ResetRight()
            Right = Nothing
        End Sub
        Public Sub ResetAll()
            Left = Nothing : Right = Nothing : Top = Nothing : Bottom = Nothing
        End Sub
        Public Sub ResetTop()
            Top = Nothing
        End Sub
    End Class
End Namespace
