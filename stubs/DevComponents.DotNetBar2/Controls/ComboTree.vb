' Stand-in for DevComponents.DotNetBar.Controls.ComboTree: a drop-down list of tree nodes; SelectedIndex runs over Nodes.
' The list follows Nodes when a node is chosen and when it drops down (nodes added after it was filled show there).
Namespace DevComponents.DotNetBar.Controls
    Public Class ComboTree
        Inherits System.Windows.Forms.ComboBox

        Public ReadOnly Property Nodes As New List(Of DevComponents.AdvTree.Node)

        Public Event ButtonCustomClick As EventHandler
        ' The custom button sits inside the box, left of its drop-down arrow, once made visible; it raises ButtonCustomClick.
        Private ReadOnly _bottoni As New List(Of System.Windows.Forms.Button)
        Public ReadOnly Property ButtonCustom As InputButtonSettings = NewCustomButton()

        Private Function NewCustomButton() As InputButtonSettings
            Dim b As New System.Windows.Forms.Button With {.Visible = False, .Width = 20, .Font = FontPulsanti}
            AddHandler b.Click, Sub() RaiseEvent ButtonCustomClick(Me, EventArgs.Empty)
            _bottoni.Add(b)
            Return New InputButtonSettings(Me, b)
        End Function

        ' The custom buttons the box holds, in a row ending at the drop-down arrow, which stays free to open the list; a
        ' button with a caption is as wide as its caption.
        ' (drawn in a small font: Mono draws no caption taller than the box)
        Private Shared ReadOnly FontPulsanti As New System.Drawing.Font(System.Drawing.SystemFonts.DefaultFont.FontFamily, 7)
        Protected Overrides Sub OnLayout(e As System.Windows.Forms.LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim x As Integer = ClientSize.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth
            For Each b In _bottoni.Where(Function(c) c.Parent Is Me)
                Dim w As Integer = If(b.Text = "", b.Width, System.Windows.Forms.TextRenderer.MeasureText(b.Text, b.Font).Width + 10)
                x -= w
                b.SetBounds(x, 0, w, ClientSize.Height)
            Next
        End Sub

        ''' <summary>Refills the list from Nodes (each shown by its SelectedDisplayMember, else by its text).</summary>
        Public Sub RefreshItems()
            BeginUpdate()
            Items.Clear()
            For Each n In Nodes
                Items.Add(TestoNodo(n))
            Next
            EndUpdate()
            If SelectedIndex < 0 AndAlso Nodes.Contains(_scelto) Then SelectedIndex = Nodes.IndexOf(_scelto)
        End Sub

        ' named by 021 (BonusFiscali/ctrSostituzione): the member of a node (a property name) whose value the box shows
        ' for the chosen node; empty: the node's text. Used when the list is filled (RefreshItems).
        Public Property SelectedDisplayMember As String = ""

        Private Function TestoNodo(n As DevComponents.AdvTree.Node) As String
            If String.IsNullOrEmpty(SelectedDisplayMember) Then Return n.Text
            Dim p = GetType(DevComponents.AdvTree.Node).GetProperty(SelectedDisplayMember)
            If p Is Nothing Then Return n.Text
            Return Convert.ToString(p.GetValue(n, Nothing))
        End Function

        ' A node chosen before it is among Nodes (a list filled after its choice) stays chosen, shown by its text, and is
        ' the chosen one once it is there.
        Private _scelto As DevComponents.AdvTree.Node

        Public Property SelectedNode As DevComponents.AdvTree.Node
            Get
                If SelectedIndex >= 0 AndAlso SelectedIndex < Nodes.Count Then Return Nodes(SelectedIndex)
                Return If(Nodes.Contains(_scelto), _scelto, Nothing)
            End Get
            Set(value As DevComponents.AdvTree.Node)
                If Items.Count <> Nodes.Count Then RefreshItems()
                _scelto = Nothing
                SelectedIndex = Nodes.IndexOf(value)
                If value IsNot Nothing AndAlso SelectedIndex < 0 Then
                    _scelto = value
                    Text = TestoNodo(value)
                End If
            End Set
        End Property

        Protected Overrides Sub OnDropDown(e As EventArgs)
            If Items.Count <> Nodes.Count Then RefreshItems()
            MyBase.OnDropDown(e)
        End Sub

        ' A click fills the list first: the box opens only on a list that holds items.
        Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.MouseEventArgs)
            If Items.Count <> Nodes.Count Then RefreshItems()
            MyBase.OnMouseDown(e)
        End Sub

        ' The drop-down list closed.
        Public Event PopupClose As EventHandler

        Protected Overrides Sub OnDropDownClosed(e As EventArgs)
            MyBase.OnDropDownClosed(e)
            RaiseEvent PopupClose(Me, e)
        End Sub

        ' The second custom button, beside the first; it raises ButtonCustom2Click.
        Public Event ButtonCustom2Click As EventHandler
        Public ReadOnly Property ButtonCustom2 As InputButtonSettings = NewCustomButton2()

        Private Function NewCustomButton2() As InputButtonSettings
            Dim b As New System.Windows.Forms.Button With {.Visible = False, .Width = 20, .Font = FontPulsanti}
            AddHandler b.Click, Sub() RaiseEvent ButtonCustom2Click(Me, EventArgs.Empty)
            _bottoni.Add(b)
            Return New InputButtonSettings(Me, b)
        End Function

        ' The tree of the drop-down, with its columns and grid lines; the drawing style, background and licence key are
        ' kept only.
        Public ReadOnly Property AdvTree As New DevComponents.AdvTree.AdvTree
        Public Property Style As DevComponents.DotNetBar.eDotNetBarStyle
        Public Property LicenseKey As String
        Public ReadOnly Property BackgroundStyle As New DevComponents.DotNetBar.ElementStyle

        Public ReadOnly Property Columns As DevComponents.AdvTree.ColumnHeaderCollection
            Get
                Return AdvTree.Columns
            End Get
        End Property

        Public Property GridRowLines As Boolean
            Get
                Return AdvTree.GridRowLines
            End Get
            Set(value As Boolean)
                AdvTree.GridRowLines = value
            End Set
        End Property

        Public Property GridLinesColor As System.Drawing.Color
            Get
                Return AdvTree.GridLinesColor
            End Get
            Set(value As System.Drawing.Color)
                AdvTree.GridLinesColor = value
            End Set
        End Property

        ' The drop-down arrow is the list's own: this setting is kept and shows no second button.
        Public ReadOnly Property ButtonDropDown As InputButtonSettings = New InputButtonSettings(Me, New System.Windows.Forms.Button With {.Visible = False, .Width = 0})

        ' named by part 028 (solar): whether choosing a node closes the list, the text shown while empty
        Public Property SelectionClosesPopup As Boolean = True
        Public Property WatermarkFont As System.Drawing.Font
        Public Property WatermarkText As String = ""
        ' Whether the text is drawn smoothed (kept as set).
        Public Property AntiAlias As Boolean
        ' How the selected node is highlighted in the drop-down, and where the watermark text sits (kept as set).
        Public Property SelectionBoxStyle As DevComponents.AdvTree.eSelectionStyle
        Public Property WatermarkAlignment As DevComponents.Editors.eTextAlignment
        ''' <summary>Fits the drop-down to its nodes: the list is filled again from Nodes.</summary>
        Public Sub UpdateTreeSize()
            RefreshItems()
        End Sub
        ' The chosen node is about to change (Cancel keeps the one before) / has changed: raised on a change of SelectedIndex.
        Public Event SelectionChanging As EventHandler(Of DevComponents.AdvTree.AdvTreeNodeCancelEventArgs)
        Public Event SelectionChanged As EventHandler(Of DevComponents.AdvTree.AdvTreeNodeEventArgs)
        Private _indicePrima As Integer = -1
        Private _ripristino As Boolean

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            If _ripristino Then Exit Sub
            Dim a As New DevComponents.AdvTree.AdvTreeNodeCancelEventArgs(SelectedNode)
            RaiseEvent SelectionChanging(Me, a)
            If a.Cancel Then
                _ripristino = True
                SelectedIndex = _indicePrima
                _ripristino = False
                Exit Sub
            End If
            _indicePrima = SelectedIndex
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent SelectionChanged(Me, New DevComponents.AdvTree.AdvTreeNodeEventArgs(SelectedNode))
        End Sub
        ' Opens the drop-down list.
        Public Sub ShowDropDown()
            DroppedDown = True
        End Sub
    End Class
End Namespace
