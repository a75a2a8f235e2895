' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): copying and cutting to the clipboard, each asked of its handler first; the scroll bars shown (all, or the horizontal one)
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl

        Public Event ClipboardCopy As EventHandler(Of GridCutPasteEventArgs)
        Public Event ClipboardCut As EventHandler(Of GridCutPasteEventArgs)

        ' Ctrl+C / Ctrl+X: True when a handler took it; else the grid copies as a DataGridView does (a cut then clears the cells copied).
        Private Function CopiaTaglia(taglia As Boolean) As Boolean
            Dim a As New GridCutPasteEventArgs()
            If taglia Then RaiseEvent ClipboardCut(Me, a) Else RaiseEvent ClipboardCopy(Me, a)
            If a.Handled OrElse Not taglia OrElse [ReadOnly] Then Return a.Handled
            Dim d As System.Windows.Forms.DataObject = GetClipboardContent()
            If d Is Nothing Then Return True
            System.Windows.Forms.Clipboard.SetDataObject(d)
            For Each c As System.Windows.Forms.DataGridViewCell In SelectedCells
                If c.RowIndex >= 0 AndAlso c.ColumnIndex >= 0 AndAlso Not c.ReadOnly Then Model(c.RowIndex + 1, c.ColumnIndex + 1).Text = ""
            Next
            Invalidate()
            Return True
        End Function

        ' The scroll bars the grid shows when its cells run past its edges.
        Public Property AutoScrolling As System.Windows.Forms.ScrollBars
            Get
                Return ScrollBars
            End Get
            Set(value As System.Windows.Forms.ScrollBars)
                ScrollBars = value
            End Set
        End Property

        ' Whether the horizontal scroll bar is shown.
        Public Shadows Property HScroll As Boolean
            Get
                Return ScrollBars = System.Windows.Forms.ScrollBars.Horizontal OrElse ScrollBars = System.Windows.Forms.ScrollBars.Both
            End Get
            Set(value As Boolean)
                Dim v As Boolean = ScrollBars = System.Windows.Forms.ScrollBars.Vertical OrElse ScrollBars = System.Windows.Forms.ScrollBars.Both
                ScrollBars = If(value, If(v, System.Windows.Forms.ScrollBars.Both, System.Windows.Forms.ScrollBars.Horizontal), If(v, System.Windows.Forms.ScrollBars.Vertical, System.Windows.Forms.ScrollBars.None))
            End Set
        End Property
    End Class
End Namespace
