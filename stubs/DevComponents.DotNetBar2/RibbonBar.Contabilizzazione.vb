' Stand-in for DevComponents.DotNetBar.RibbonBar (part of the class used by 012 Contabilizzazione): a localizable designer
' gives the items their texts after adding them, so the bar's buttons take their items' captions again when its window is created.
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonBar
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            For Each c As System.Windows.Forms.Control In Controls
                Dim item = TryCast(c.Tag, BaseItem)
                If item IsNot Nothing Then c.Text = If(TypeOf c Is System.Windows.Forms.Button, Caption(item), item.Text)
            Next
        End Sub
    End Class
End Namespace
