' Stand-in for DevComponents.AdvTree.ColumnHeader: a column of the tree.
Namespace DevComponents.AdvTree
    Partial Public Class ColumnHeader
        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub

        Public Property Name As String
        Public Property Text As String
        Public Property Width As New ColumnWidth
        Public Property StretchToFill As Boolean
        Public Property Tooltip As String
        Public Property CellsBackColor As System.Drawing.Color
        Public Property ImageAlignment As eColumnImageAlignment
        Public Property StyleNormal As String = ""
        Public Property AdvTree As AdvTree
        ' named by 021 (BonusFiscali/ctrSostituzione): the field of the bound item the column shows (kept as set; the
        ' stand-in tree is filled by nodes, not bound)
        Public Property DataFieldName As String = ""

        ' The header's area: right of the columns before it, as wide as its width.
        Public ReadOnly Property Bounds As System.Drawing.Rectangle
            Get
                Dim x = 0
                If AdvTree IsNot Nothing Then
                    For Each c In AdvTree.Columns
                        If c Is Me Then Exit For
                        x += c.Width.Absolute
                    Next
                End If
                Return New System.Drawing.Rectangle(x, 0, Width.Absolute, If(AdvTree Is Nothing, 20, AdvTree.ItemHeight))
            End Get
        End Property
    End Class
End Namespace
