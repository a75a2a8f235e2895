' Stand-in for DevComponents.DotNetBar.RibbonBar (part of the class used by 012 Contabilizzazione): a localizable designer
' gives the items their texts, and the item containers their items, after adding them to the bar, so the bar shows its items
' again when its window is created.
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonBar
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            ShowItems()
        End Sub
    End Class
End Namespace
