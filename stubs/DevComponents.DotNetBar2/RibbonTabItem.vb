' Stand-in for DevComponents.DotNetBar.RibbonTabItem: a ribbon tab; checking it shows its panel in the ribbon.
Namespace DevComponents.DotNetBar
    Public Class RibbonTabItem
        Inherits BaseItem

        Public Property Panel As RibbonPanel
        Public Property Cursor As System.Windows.Forms.Cursor
        Private _checked As Boolean

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value
                Dim rc = TryCast(ContainerControl, RibbonControl)
                If value AndAlso rc IsNot Nothing Then rc.SelectedRibbonTabItem = Me
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            Checked = True
            MyBase.OnClick(e)
        End Sub
    End Class
End Namespace
