' Stand-in for DevComponents.DotNetBar.RibbonTabItem: a tab of the ribbon; checking it shows its panel and unchecks the other tabs.
Namespace DevComponents.DotNetBar
    Public Class RibbonTabItem
        Inherits ButtonItem

        Private _panel As RibbonPanel
        Private _checked As Boolean

        Public Property Panel As RibbonPanel
            Get
                Return _panel
            End Get
            Set(value As RibbonPanel)
                _panel = value
                If _panel IsNot Nothing Then _panel.Visible = _checked
            End Set
        End Property

        Public Shadows Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value
                MyBase.Checked = value
                If _panel IsNot Nothing Then
                    _panel.Visible = value
                    If value Then _panel.BringToFront()
                End If
                Dim ribbon = TryCast(ContainerControl, RibbonControl)
                If value AndAlso ribbon IsNot Nothing Then ribbon.TabChecked(Me)
            End Set
        End Property

        Public Sub [Select]()
            Checked = True
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            Checked = True
            MyBase.OnClick(e)
        End Sub

        ''' <summary>The outline the tab is drawn with (kept as set).</summary>
        Public Property Shape As RoundRectangleShapeDescriptor
        ''' <summary>While True the tab's panel does not lay itself out (set around bulk changes of its bars).</summary>
        Public Property SuspendLayout As Boolean
            Get
                Return _layoutSospeso
            End Get
            Set(value As Boolean)
                _layoutSospeso = value
                If _panel Is Nothing Then Return
                If value Then _panel.SuspendLayout() Else _panel.ResumeLayout(True)
            End Set
        End Property
        Private _layoutSospeso As Boolean

        ''' <summary>Redraws the tab's panel.</summary>
        Public Sub Refresh()
            If _panel IsNot Nothing Then _panel.Refresh()
        End Sub
    End Class
End Namespace
