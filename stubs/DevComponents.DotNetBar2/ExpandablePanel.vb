' Stand-in for DevComponents.DotNetBar.ExpandablePanel: a panel with a title bar that collapses it to the title and expands it again.
Namespace DevComponents.DotNetBar
    Partial Public Class ExpandablePanel
        Inherits System.Windows.Forms.Panel

        Private _expanded As Boolean = True
        Private _expandedHeight As Integer
        Private _titleHeight As Integer = 26

        Public Event ExpandedChanged As EventHandler(Of ExpandedChangeEventArgs)
        Public Event ExpandedChanging As EventHandler(Of ExpandedChangeEventArgs)

        Public ReadOnly Property Style As New ItemStyle
        Public ReadOnly Property TitleStyle As New ItemStyle
        ' The title bar and its expand button, kept for their settings; the title is painted by the panel itself.
        Public ReadOnly Property TitlePanel As New PanelEx
        Public ReadOnly Property ExpandButton As New ButtonItem
        Public Property TextMarkupEnabled As Boolean

        Public Property ExpandButtonVisible As Boolean
            Get
                Return ExpandButton.Visible
            End Get
            Set(value As Boolean)
                ExpandButton.Visible = value
            End Set
        End Property
        Public Property TitleText As String = ""
        Public Property CanvasColor As System.Drawing.Color
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property DisabledBackColor As System.Drawing.Color
        Public Property ButtonImageCollapse As System.Drawing.Image
        Public Property ButtonImageExpand As System.Drawing.Image
        Public Property AnimationTime As Integer
        Public Property ExpandOnTitleClick As Boolean
        Public Property HideControlsWhenCollapsed As Boolean
        Public Property ExpandButtonAlignment As eTitleButtonAlignment

        Public Property TitleHeight As Integer
            Get
                Return _titleHeight
            End Get
            Set(value As Integer)
                _titleHeight = value
                If Not _expanded Then Height = value
                Invalidate()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                SetExpanded(value, eEventSource.Code)
            End Set
        End Property

        Private Sub SetExpanded(value As Boolean, source As eEventSource)
            If value = _expanded Then Return
            RaiseEvent ExpandedChanging(Me, New ExpandedChangeEventArgs(source, value))
            _expanded = value
            If value Then
                Height = _expandedHeight
            Else
                _expandedHeight = Height
                Height = _titleHeight
            End If
            RaiseEvent ExpandedChanged(Me, New ExpandedChangeEventArgs(source, value))
        End Sub

        Public Overrides ReadOnly Property DisplayRectangle As System.Drawing.Rectangle
            Get
                Dim r As System.Drawing.Rectangle = MyBase.DisplayRectangle
                Return New System.Drawing.Rectangle(r.X, r.Y + _titleHeight, r.Width, Math.Max(0, r.Height - _titleHeight))
            End Get
        End Property

        ' An auto-sized panel is as high as its title bar and, expanded, the controls under it.
        Public Overrides Function GetPreferredSize(proposedSize As System.Drawing.Size) As System.Drawing.Size
            Dim s As System.Drawing.Size = MyBase.GetPreferredSize(proposedSize)
            Return New System.Drawing.Size(s.Width, If(_expanded, s.Height + _titleHeight, _titleHeight))
        End Function

        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            Dim title As New System.Drawing.Rectangle(0, 0, Width, _titleHeight)
            e.Graphics.DrawString(If(_expanded, "▾ ", "▸ ") & TitleText, If(TitleStyle.Font, Font), System.Drawing.SystemBrushes.ControlText, title)
        End Sub

        Protected Overrides Sub OnMouseClick(e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseClick(e)
            If ExpandOnTitleClick AndAlso e.Y < _titleHeight Then SetExpanded(Not _expanded, eEventSource.Mouse)
        End Sub
    End Class
End Namespace
