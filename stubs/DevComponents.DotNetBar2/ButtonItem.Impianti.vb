' Stand-in for DevComponents.DotNetBar.ButtonItem (continued): alignment, shortcuts, key tips, notification mark, symbol, split button
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonItem
        Public Property ItemAlignment As eItemAlignment
        Public Property KeyTips As String
        Public Property NotificationMarkText As String
        Public Property NotificationMarkColor As System.Drawing.Color
        Public Property NotificationMarkSize As Integer
        Public Property NotificationMarkPosition As eNotificationMarkPosition
        Public Property NotificationMarkOffset As System.Drawing.Point
        Public Property Symbol As String
        Public Property SymbolSize As Single
        Public Property SymbolSet As eSymbolSet
        Public Property SymbolColor As System.Drawing.Color
        Public Property SplitButton As Boolean
        Public Property Expanded As Boolean
        Public Property HotForeColor As System.Drawing.Color
        Public Property FontBold As Boolean
        Public Property HotFontBold As Boolean
        Public Property EnableMarkup As Boolean
        Public Property CanCustomize As Boolean
        Public Property PopupFont As System.Drawing.Font
        Public ReadOnly Property Shortcuts As New List(Of eShortcut)

        ' The item is drawn by its container, which takes its size anew.
        Public Sub RecalcSize()
        End Sub
    End Class
End Namespace
