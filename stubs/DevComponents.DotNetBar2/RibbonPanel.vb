' Stand-in for DevComponents.DotNetBar.RibbonPanel: a panel that holds ribbon bars, in rows when they do not fit its width.
Namespace DevComponents.DotNetBar
    Public Class RibbonPanel
        Inherits System.Windows.Forms.Panel

        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property StretchLastRibbonBar As Boolean
        Public ReadOnly Property Style As New ElementStyle
        Public ReadOnly Property StyleMouseDown As New ElementStyle
        Public ReadOnly Property StyleMouseOver As New ElementStyle

        Private disposizione As RibbonPanelLayout
        Public Overrides ReadOnly Property LayoutEngine As System.Windows.Forms.Layout.LayoutEngine
            Get
                If disposizione Is Nothing Then disposizione = New RibbonPanelLayout(MyBase.LayoutEngine)
                Return disposizione
            End Get
        End Property

        ' shown (its tab checked), the panel is the one the ribbon's height follows, and fits its bars to its width again
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return
            Dim ribbon = TryCast(Parent, RibbonControl)
            If ribbon IsNot Nothing Then ribbon.PannelloMostrato = Me
            PerformLayout()
        End Sub
    End Class
End Namespace
