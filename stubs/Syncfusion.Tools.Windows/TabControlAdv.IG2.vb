' Stand-in for Syncfusion.Windows.Forms.Tools.TabControlAdv (continued): the tab under a point and a tab's rectangle,
' and settings kept as set.
Namespace Syncfusion.Windows.Forms.Tools
    Partial Public Class TabControlAdv
        Public Property LevelTextAndImage As Boolean
        Public Property DisableInactivePageImage As Boolean

        ''' <summary>The index of the tab under the point, -1 when none.</summary>
        Public Function HitTestTabs(p As System.Drawing.Point) As Integer
            For Each t In Tabs()
                If t.Value.Contains(p) Then Return t.Key
            Next
            Return -1
        End Function

        Public Function GetTabRect(index As Integer) As System.Drawing.Rectangle
            For Each t In Tabs()
                If t.Key = index Then Return t.Value
            Next
            Return System.Drawing.Rectangle.Empty
        End Function
    End Class
End Namespace
