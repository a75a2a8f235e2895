' Stand-in for DevComponents.DotNetBar.Rendering.Office2007ItemColorTable: the colours of one kind of item (button, tab, check box, combo box, scroll bar, form ...) in each of its states.
Namespace DevComponents.DotNetBar.Rendering
    Public Class Office2007ItemColorTable
        Public Property [Default] As New Office2007StateColorTable()
        Public Property MouseOver As New Office2007StateColorTable()
        Public Property Pressed As New Office2007StateColorTable()
        Public Property Checked As New Office2007StateColorTable()
        Public Property Expanded As New Office2007StateColorTable()
        Public Property Selected As New Office2007StateColorTable()
        Public Property SelectedMouseOver As New Office2007StateColorTable()
        Public Property DefaultStandalone As New Office2007StateColorTable()
        Public Property DroppedDown As New Office2007StateColorTable()
        Public Property Active As New Office2007StateColorTable()
        Public Property Inactive As New Office2007StateColorTable()
        Public Property TextColor As System.Drawing.Color
    End Class
End Namespace
