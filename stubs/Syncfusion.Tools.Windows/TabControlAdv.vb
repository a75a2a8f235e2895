' Stand-in for Syncfusion.Windows.Forms.Tools.TabControlAdv: a tab control whose pages are its TabPageAdv children; it draws a tab per visible page and shows the selected page; tabs may carry a close box (removes the page) and a tooltip.
Namespace Syncfusion.Windows.Forms.Tools
    Partial Public Class TabControlAdv
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize

        Private Const TabHeight As Integer = 24
        Private _selectedIndex As Integer = -1
        Private ReadOnly tips As New System.Windows.Forms.ToolTip()
        Private tipPage As Integer = -1

        Public Event SelectedIndexChanged As EventHandler
        Public Event SelectedIndexChanging As EventHandler(Of SelectedIndexChangingEventArgs)
        Public Event DrawItem As EventHandler(Of DrawTabEventArgs)

        Public Property ActiveTabColor As System.Drawing.Color
        Public Property ActiveTabFont As System.Drawing.Font
        Public Property ActiveTabForeColor As System.Drawing.Color
        Public Property ItemSize As System.Drawing.Size
        Public Shadows Property Padding As System.Drawing.Point
        Public Property AdjustTopGap As Integer
        Public Property BeforeTouchSize As System.Drawing.Size
        Public Property BorderStyle As System.Windows.Forms.BorderStyle
        Public Property BorderWidth As Integer
        Public Property BorderVisible As Boolean
        Public Property FixedSingleBorderColor As System.Drawing.Color
        Public Property CloseButtonForeColor As System.Drawing.Color
        Public Property CloseButtonHoverForeColor As System.Drawing.Color
        Public Property CloseButtonPressedForeColor As System.Drawing.Color
        Public Property CloseTabOnMiddleClick As Boolean
        Public Property FocusOnTabClick As Boolean
        Public Property InactiveTabColor As System.Drawing.Color
        Public Property InActiveTabForeColor As System.Drawing.Color
        Public Property SeparatorColor As System.Drawing.Color
        Public Property ShowSeparator As Boolean
        Public Property TabPanelBackColor As System.Drawing.Color
        Public Property TabStyle As Type
        Public Property ThemeName As String
        Public Property InactiveCloseButtonForeColor As System.Drawing.Color
        Public Property ShowCloseButtonForActiveTabOnly As Boolean
        Public Property ShowToolTips As Boolean
        Public Property ShowSuperToolTips As Boolean
        Public Property Alignment As System.Windows.Forms.TabAlignment
        Public Property Multiline As Boolean
        Public Property SizeMode As TabSizeMode
        Public Property TabGap As Integer
        Public Property TextAlignment As System.Drawing.StringAlignment
        Public ReadOnly Property ThemeStyle As New TabControlAdvStyleInfo()

        Public Property ShowTabCloseButton As Boolean
            Get
                Return _showClose
            End Get
            Set(value As Boolean)
                _showClose = value
                Invalidate()
            End Set
        End Property
        Private _showClose As Boolean

        Public Property SelectedTab As TabPageAdv
            Get
                If _selectedIndex < 0 OrElse _selectedIndex >= Controls.Count Then Return Nothing
                Return TryCast(Controls(_selectedIndex), TabPageAdv)
            End Get
            Set(value As TabPageAdv)
                SelectedIndex = Controls.IndexOf(value)
            End Set
        End Property

        Public ReadOnly Property TabCount As Integer
            Get
                Return TabPages.Count
            End Get
        End Property

        Public ReadOnly Property TabPages As New TabPageAdvCollection(Me)

        Public Property SelectedIndex As Integer
            Get
                Return _selectedIndex
            End Get
            Set(value As Integer)
                If value = _selectedIndex Then Return
                Dim a As New SelectedIndexChangingEventArgs(value)
                RaiseEvent SelectedIndexChanging(Me, a)
                If a.Cancel Then Return
                _selectedIndex = value
                PerformLayout()
                Invalidate()
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As System.Drawing.Rectangle
            Get
                Return New System.Drawing.Rectangle(0, TabHeight, Width, Math.Max(0, Height - TabHeight))
            End Get
        End Property

        ' TabPages.Clear empties the control without a ControlRemoved per page: that event tells of a page closed
        ' (030's DXF viewer drops the closed tab's folder from its saved list, and rebuilds its tabs with Clear).
        Private svuotando As Boolean

        Friend Sub Svuota()
            svuotando = True
            Try
                Controls.Clear()
            Finally
                svuotando = False
            End Try
        End Sub

        Protected Overrides Sub OnControlRemoved(e As System.Windows.Forms.ControlEventArgs)
            If _selectedIndex >= Controls.Count Then _selectedIndex = Controls.Count - 1
            If Not svuotando Then MyBase.OnControlRemoved(e)
            PerformLayout()
            Invalidate()
        End Sub

        ' What a tab shows: its page's text, or, for a page shown by its image alone (the images are blank), its super
        ' tooltip's header.
        Private Function Didascalia(index As Integer) As String
            Dim c = Controls(index)
            If Not String.IsNullOrEmpty(c.Text) Then Return c.Text
            Dim p As TabPageAdv = TryCast(c, TabPageAdv)
            If p IsNot Nothing AndAlso p.SuperTooltip IsNot Nothing AndAlso Not String.IsNullOrEmpty(p.SuperTooltip.Header.Text) Then Return p.SuperTooltip.Header.Text
            Return ""
        End Function

        ' The close box of a tab, or an empty rectangle when the tab shows none.
        Private Function CloseBox(index As Integer, tab As System.Drawing.Rectangle) As System.Drawing.Rectangle
            Dim p As TabPageAdv = TryCast(Controls(index), TabPageAdv)
            If Not _showClose OrElse p Is Nothing OrElse Not p.ShowCloseButton OrElse (ShowCloseButtonForActiveTabOnly AndAlso index <> _selectedIndex) Then Return System.Drawing.Rectangle.Empty
            Return New System.Drawing.Rectangle(tab.Right - 18, tab.Top + (TabHeight - 14) \ 2, 14, 14)
        End Function

        Protected Overrides Sub OnMouseMove(e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not ShowToolTips Then Return
            Dim hit As Integer = -1
            For Each t In Tabs()
                If t.Value.Contains(e.Location) Then hit = t.Key
            Next
            If hit = tipPage Then Return
            tipPage = hit
            Dim p As TabPageAdv = If(hit < 0, Nothing, TryCast(Controls(hit), TabPageAdv))
            tips.SetToolTip(Me, If(p Is Nothing, Nothing, p.ToolTipText))
        End Sub

        Protected Overrides Sub OnControlAdded(e As System.Windows.Forms.ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' The first page becomes the selected one without a SelectedIndexChanged.
            If _selectedIndex < 0 Then _selectedIndex = 0
            PerformLayout()
        End Sub

        ' The pages take the page area when the control is made, also when a designer added them while the layout was suspended.
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(e As System.Windows.Forms.LayoutEventArgs)
            For i As Integer = 0 To Controls.Count - 1
                Controls(i).Bounds = DisplayRectangle
                Controls(i).Visible = (i = _selectedIndex)
            Next
        End Sub

        ' The tab strip: one tab per page whose TabVisible is True, in page order.
        Private Iterator Function Tabs() As IEnumerable(Of KeyValuePair(Of Integer, System.Drawing.Rectangle))
            Dim x As Integer = 0
            For i As Integer = 0 To Controls.Count - 1
                Dim p As TabPageAdv = TryCast(Controls(i), TabPageAdv)
                If p IsNot Nothing AndAlso Not p.TabVisible Then Continue For
                Dim w As Integer = System.Windows.Forms.TextRenderer.MeasureText(Didascalia(i), Font).Width + 16 + If(_showClose AndAlso p IsNot Nothing AndAlso p.ShowCloseButton, 18, 0)
                Yield New KeyValuePair(Of Integer, System.Drawing.Rectangle)(i, New System.Drawing.Rectangle(x, 0, w, TabHeight))
                x += w
            Next
        End Function

        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            For Each t In Tabs()
                If DrawItemEvent IsNot Nothing Then
                    RaiseEvent DrawItem(Me, New DrawTabEventArgs(e.Graphics, Font, t.Value, t.Key, If(t.Key = _selectedIndex, System.Windows.Forms.DrawItemState.Selected, System.Windows.Forms.DrawItemState.None), Controls(t.Key).Text))
                    Continue For
                End If
                If t.Key = _selectedIndex Then e.Graphics.FillRectangle(System.Drawing.SystemBrushes.ControlLight, t.Value)
                e.Graphics.DrawRectangle(System.Drawing.SystemPens.ControlDark, t.Value)
                Dim box = CloseBox(t.Key, t.Value)
                System.Windows.Forms.TextRenderer.DrawText(e.Graphics, Didascalia(t.Key), Font, New System.Drawing.Rectangle(t.Value.X, t.Value.Y, If(box.IsEmpty, t.Value.Width, box.X - t.Value.X), t.Value.Height), ForeColor)
                If Not box.IsEmpty Then System.Windows.Forms.TextRenderer.DrawText(e.Graphics, "x", Font, box, If(t.Key = _selectedIndex, CloseButtonForeColor, InactiveCloseButtonForeColor))
            Next
        End Sub

        Protected Overrides Sub OnMouseClick(e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseClick(e)
            For Each t In Tabs()
                If CloseBox(t.Key, t.Value).Contains(e.Location) Then
                    Dim p = TryCast(Controls(t.Key), TabPageAdv)
                    If p IsNot Nothing AndAlso Not p.ChiedeChiusura() Then Return
                    Controls.RemoveAt(t.Key)
                    If p IsNot Nothing Then p.Chiusa()
                    Return
                End If
                If t.Value.Contains(e.Location) Then SelectedIndex = t.Key
            Next
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
