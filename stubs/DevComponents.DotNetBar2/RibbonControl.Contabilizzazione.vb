' Stand-in for DevComponents.DotNetBar.RibbonControl (part of the class used by 012 Contabilizzazione): a localizable designer
' gives the tabs their texts after adding them, so the strip's buttons take their items' texts again when its window is created.
Namespace DevComponents.DotNetBar
    Partial Public Class RibbonControl
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            For Each c As System.Windows.Forms.Control In strip.Controls
                Dim item = TryCast(c.Tag, BaseItem)
                If item IsNot Nothing Then c.Text = If(String.IsNullOrEmpty(item.Text), If(item.Didascalia(), item.Name), item.Text)
            Next
        End Sub
    End Class
End Namespace
