' Stand-in for Syncfusion.Windows.Forms.Grid.GridModelCoveredRanges: the merged cell ranges of a model.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridModelCoveredRanges
        Public ReadOnly Property Ranges As New GridRangeInfoList

        Public Sub Clear()
            Ranges.Clear()
        End Sub

        Public Sub Add(range As GridRangeInfo)
            Ranges.Add(range)
        End Sub

        Public Sub AddRange(ranges As GridRangeInfo())
            For Each r In ranges
                If r IsNot Nothing Then Me.Ranges.Add(r)
            Next
        End Sub

        ' Drops the merged ranges that lie within range.
        Public Sub Remove(range As GridRangeInfo)
            Ranges.RemoveAll(Function(r) range.Contains(r))
        End Sub
    End Class
End Namespace
