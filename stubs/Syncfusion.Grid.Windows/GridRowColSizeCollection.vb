' Stand-in for Syncfusion.Windows.Forms.Grid.GridRowColSizeCollection: the heights of the rows or widths of the columns, a default size for those never set.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridRowColSizeCollection
        Private ReadOnly sizes As New Dictionary(Of Integer, Integer)

        Public Property DefaultSize As Integer

        Public Sub New(defaultSize As Integer)
            Me.DefaultSize = defaultSize
        End Sub

        Default Public Property Item(index As Integer) As Integer
            Get
                Return GetSize(index)
            End Get
            Set(value As Integer)
                sizes(index) = value
            End Set
        End Property

        Public Function GetSize(index As Integer) As Integer
            Dim s As Integer
            Return If(sizes.TryGetValue(index, s), s, DefaultSize)
        End Function

        ' The sizes from first to last together.
        Public Function GetTotal(first As Integer, last As Integer) As Integer
            Dim t = 0
            For i As Integer = first To last
                t += GetSize(i)
            Next
            Return t
        End Function

        Public Sub SetSize(index As Integer, size As Integer)
            sizes(index) = size
        End Sub

        Public Sub SetRange(first As Integer, last As Integer, size As Integer)
            For i As Integer = first To last
                sizes(i) = size
            Next
        End Sub

        Public Sub ResetRange()
            sizes.Clear()
        End Sub

        ' the rows (or columns) from first to last go back to the default size
        Public Sub ResetRange(first As Integer, last As Integer)
            For i As Integer = first To last
                sizes.Remove(i)
            Next
        End Sub

        ' Rows (or columns) of the range get the height of one text line of the grid font at least.
        Public Sub ResizeToFitOptimized(range As GridRangeInfo, options As GridResizeToFitOptions)
            ResizeToFit(range, options)
        End Sub

        Public Sub ResizeToFit(range As GridRangeInfo, Optional options As GridResizeToFitOptions = GridResizeToFitOptions.None)
            For i As Integer = Math.Max(0, range.Top) To Math.Min(range.Bottom, 10000)
                If sizes.ContainsKey(i) Then sizes(i) = Math.Max(sizes(i), DefaultSize)
            Next
        End Sub
    End Class
End Namespace
