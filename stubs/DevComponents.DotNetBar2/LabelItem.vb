' Stand-in for DevComponents.DotNetBar.LabelItem: a text item of a bar.
Namespace DevComponents.DotNetBar
    Partial Public Class LabelItem
        Inherits BaseItem

        Public Property ItemAlignment As eItemAlignment
        Public Property TextAlignment As System.Drawing.StringAlignment
        Public Property Font As System.Drawing.Font
        Public Property Width As Integer
        Public Property Height As Integer
        Public Property PaddingLeft As Integer
        Public Property PaddingTop As Integer
        Public Property Symbol As String
        Public Property SymbolColor As System.Drawing.Color
        Public Property SymbolSet As eSymbolSet
        Public Property SymbolSize As Single
    End Class
End Namespace
