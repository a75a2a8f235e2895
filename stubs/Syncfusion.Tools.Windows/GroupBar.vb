' Stand-in for Syncfusion.Windows.Forms.Tools.GroupBar: an accordion: one header button per GroupBarItem; the selected item's Client fills the space between them.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class GroupBar
        Inherits System.Windows.Forms.Panel
        Implements System.ComponentModel.ISupportInitialize

        Private _selected As Integer = -1

        Public Event GroupBarItemSelected As EventHandler
        ' Asks the brush of each item's header as the headers are laid out.
        Public Event ProvideGroupBarItemBrush As EventHandler(Of ProvideGroupBarItemBrushEventArgs)

        Public ReadOnly Property GroupBarItems As New GroupBarItemCollection
        Public ReadOnly Property ThemeStyle As New GroupBarStyleInfo
        Public Property AnimatedSelection As Boolean
        Public Property DrawClientBorder As Boolean
        Public Property FlatLook As Boolean
        Public Property HeaderBackColor As System.Drawing.Color = System.Drawing.SystemColors.Control
        Public Property GroupBarItemHeight As Integer = 24
        Public Property PopupClientSize As System.Drawing.Size
        Public Property TextAlign As TextAlignment
        Public Property ThemesEnabled As Boolean
        Public Property ThemeName As String
        Public Property VisualStyle As VisualStyle
        Public Property BorderColor As System.Drawing.Color

        ' the designers bracket their setup with BeginInit/EndInit (026's ctrDisegno casts it): nothing to defer here
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Sub New()
            AddHandler GroupBarItems.CollectionChanged, Sub(s, e)
                                                            If e.NewItems IsNot Nothing Then
                                                                For Each it As GroupBarItem In e.NewItems
                                                                    AddHandler it.ClientChanged, Sub(x, a) If _selected >= 0 AndAlso _selected < GroupBarItems.Count AndAlso GroupBarItems(_selected) Is x Then Disponi()
                                                                Next
                                                            End If
                                                            Disponi()
                                                        End Sub
        End Sub

        Public Property SelectedItem As Integer
            Get
                Return _selected
            End Get
            Set(value As Integer)
                If value = _selected Then Return
                _selected = value
                Disponi()
                RaiseEvent GroupBarItemSelected(Me, EventArgs.Empty)
            End Set
        End Property

        ' A header is as high as its text needs at least (Mono draws no text on a button lower than its line).
        ' The selected item's client fills the middle; headers up to it dock at the top, the others at the bottom
        ' (WinForms docks the controls added last first, so the fill goes in first).
        Private Sub Disponi()
            SuspendLayout()
            Controls.Clear()
            If _selected >= 0 AndAlso _selected < GroupBarItems.Count AndAlso GroupBarItems(_selected).Client IsNot Nothing Then
                GroupBarItems(_selected).Client.Dock = System.Windows.Forms.DockStyle.Fill
                GroupBarItems(_selected).Client.Visible = True
                Controls.Add(GroupBarItems(_selected).Client)
            End If
            For Each i In Enumerable.Range(0, _selected + 1).Reverse().Concat(Enumerable.Range(_selected + 1, Math.Max(0, GroupBarItems.Count - _selected - 1)))
                If i < 0 OrElse i >= GroupBarItems.Count Then Continue For
                Dim it = GroupBarItems(i), n = i
                If Not it.Visible Then Continue For
                Dim b As New System.Windows.Forms.Button With {.Text = it.Text, .Height = Math.Max(GroupBarItemHeight, If(it.Font, Font).Height + 12), .Dock = If(i <= _selected, System.Windows.Forms.DockStyle.Top, System.Windows.Forms.DockStyle.Bottom), .BackColor = HeaderBackColor, .FlatStyle = System.Windows.Forms.FlatStyle.Flat}
                If it.Font IsNot Nothing Then b.Font = it.Font
                If GroupBarItemCursor IsNot Nothing Then b.Cursor = GroupBarItemCursor
                AddHandler b.Click, Sub() SelectedItem = n
                Dim pb As New ProvideGroupBarItemBrushEventArgs(n)
                RaiseEvent ProvideGroupBarItemBrush(Me, pb)
                If TypeOf pb.BackgroundBrush Is System.Drawing.SolidBrush Then b.BackColor = DirectCast(pb.BackgroundBrush, System.Drawing.SolidBrush).Color
                Controls.Add(b)
            Next
            ResumeLayout()
        End Sub

        ' the headers follow a change of the bar's font (026's drawing sets it after its items)
        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            Disponi()
        End Sub

        ' The cursor over the item headers; the rest is kept as set (images, tooltips, touch size, splitter colour ...).
        Public Property GroupBarItemCursor As System.Windows.Forms.Cursor
        Public Property BeforeTouchSize As System.Drawing.Size
        Public Property CollapseImage As System.Drawing.Image
        Public Property ExpandImage As System.Drawing.Image
        Public Property ExpandButtonToolTip As String
        Public Property GroupBarDropDownToolTip As String
        Public Property MinimizeButtonToolTip As String
        Public Property NavigationPaneTooltip As String
        Public Property IndexOnVisibleItems As Boolean
        Public Property SmartSizeBox As Boolean
        Public Property Splittercolor As System.Drawing.Color
        Public Property Office2007Theme As Syncfusion.Windows.Forms.Office2007Theme
    End Class
End Namespace
