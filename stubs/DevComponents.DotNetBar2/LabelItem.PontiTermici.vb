' Stand-in for DevComponents.DotNetBar.LabelItem (continued): the double click on the label a bar shows for it.
Namespace DevComponents.DotNetBar
    Partial Public Class LabelItem
        Public Event DoubleClick As EventHandler

        Friend Sub RaiseDoubleClick()
            RaiseEvent DoubleClick(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
