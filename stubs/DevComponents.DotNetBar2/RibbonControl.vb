' Stand-in for DevComponents.DotNetBar.RibbonControl: a strip of tab buttons (and quick-access items) above the panel of the selected tab.
Namespace DevComponents.DotNetBar
    Public Class RibbonControl
        Inherits System.Windows.Forms.Panel

        Public ReadOnly Property Items As New SubItemsCollection()
        Public ReadOnly Property QuickToolbarItems As New SubItemsCollection()
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property SystemText As New RibbonLocalization
        Public Property AutoExpand As Boolean = True
        Public Property AutoUpdatePadding As Boolean
        Public Property CanCustomize As Boolean
        Public Property CaptionFont As System.Drawing.Font
        Public Property CaptionVisible As Boolean
        Public Property KeyTipsFont As System.Drawing.Font
        Public Property MouseWheelTabScrollEnabled As Boolean
        Public Property RibbonStripFont As System.Drawing.Font
        Public Property Style As eDotNetBarStyle
        Public Property TabGroupHeight As Integer
        Public Property TitleText As String
        Public Property UseCustomizeDialog As Boolean
        Private ReadOnly _strip As New System.Windows.Forms.FlowLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Top, .Height = 28}
        Private _selected As RibbonTabItem

        Public Sub New()
            Dock = System.Windows.Forms.DockStyle.Top
            Controls.Add(_strip)
            AddHandler Items.Changed, Sub() ShowStrip()
            AddHandler QuickToolbarItems.Changed, Sub() ShowStrip()
        End Sub

        Public Property SelectedRibbonTabItem As RibbonTabItem
            Get
                Return _selected
            End Get
            Set(value As RibbonTabItem)
                _selected = value
                For Each i As BaseItem In Items
                    Dim t = TryCast(i, RibbonTabItem)
                    If t Is Nothing OrElse t.Panel Is Nothing Then Continue For
                    t.Panel.Visible = t Is value
                    If t Is value Then t.Panel.BringToFront()
                Next
            End Set
        End Property

        ' One button per visible tab and quick-access item; a click runs the item's Click.
        Private Sub ShowStrip()
            _strip.Controls.Clear()
            For Each i As BaseItem In QuickToolbarItems.Concat(Items)
                Dim it As BaseItem = i
                it.ContainerControl = Me
                Dim b As New System.Windows.Forms.Button With {.Text = If(it.Text, it.Name), .AutoSize = True, .Visible = it.Visible}
                AddHandler b.Click, Sub() it.RaiseClick()
                _strip.Controls.Add(b)
            Next
            Dim c = Items.OfType(Of RibbonTabItem).FirstOrDefault(Function(t) t.Checked)
            If c IsNot Nothing Then SelectedRibbonTabItem = c
        End Sub
    End Class
End Namespace
