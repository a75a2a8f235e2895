' Stand-in for DevComponents.DotNetBar.RibbonControl: a strip of tabs (and other items) over the panel of the checked tab;
' the strip wraps its items onto a second row when they do not fit the ribbon's width.
Namespace DevComponents.DotNetBar
    Public Class RibbonControl
        Inherits System.Windows.Forms.Panel

        Public ReadOnly Property Items As New SubItemsCollection()
        Public ReadOnly Property QuickToolbarItems As New SubItemsCollection()
        Public ReadOnly Property SystemText As New RibbonLocalization
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property AntiAlias As Boolean
        Public Property AutoUpdatePadding As Boolean
        Public Property CaptionFont As System.Drawing.Font
        Public Property CaptionVisible As Boolean
        Public Property KeyTipsEnabled As Boolean
        Public Property KeyTipsFont As System.Drawing.Font
        Public Property MouseWheelTabScrollEnabled As Boolean
        Public Property RibbonStripFont As System.Drawing.Font
        Public Property Style As eDotNetBarStyle
        Public Property TabGroupHeight As Integer

        Private ReadOnly strip As New System.Windows.Forms.FlowLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Top, .Height = 28, .WrapContents = True, .AutoSize = True}

        Public Sub New()
            Dock = System.Windows.Forms.DockStyle.Top
            Controls.Add(strip)
            AddHandler Items.Changed, Sub() ShowItems()
            AddHandler QuickToolbarItems.Changed, Sub() ShowItems()
        End Sub

        Public Property SelectedRibbonTabItem As RibbonTabItem
            Get
                Return Items.OfType(Of RibbonTabItem)().FirstOrDefault(Function(t) t.Checked)
            End Get
            Set(value As RibbonTabItem)
                If value IsNot Nothing Then value.Checked = True
            End Set
        End Property

        ' The checked tab's panel fills the space under the strip; the other tabs are unchecked.
        Friend Sub TabChecked(tab As RibbonTabItem)
            For Each t In Items.OfType(Of RibbonTabItem)()
                If t IsNot tab AndAlso t.Checked Then t.Checked = False
            Next
            If tab.Panel IsNot Nothing Then tab.Panel.Dock = System.Windows.Forms.DockStyle.Fill
            RaiseEvent SelectedRibbonTabChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnControlAdded(e As System.Windows.Forms.ControlEventArgs)
            MyBase.OnControlAdded(e)
            strip.SendToBack()
        End Sub

        Private Sub ShowItems()
            strip.Controls.Clear()
            For Each item As BaseItem In QuickToolbarItems.Concat(Items)
                Dim it As BaseItem = item
                it.ContainerControl = Me
                Dim b As New System.Windows.Forms.Button With {.Text = If(String.IsNullOrEmpty(it.Text), If(it.Didascalia(), it.Name), it.Text), .AutoSize = True, .Visible = it.Visible, .Tag = it}
                AddHandler b.Click, Sub() it.RaiseClick()
                RemoveHandler it.Cambiato, AddressOf ItemCambiato
                AddHandler it.Cambiato, AddressOf ItemCambiato
                strip.Controls.Add(b)
            Next
            Dim sel = SelectedRibbonTabItem
            If sel IsNot Nothing Then TabChecked(sel)
        End Sub

        ' an item's text or visibility set later shows on its button (a hidden tab leaves the strip)
        Private Sub ItemCambiato(sender As Object, e As EventArgs)
            Dim it = DirectCast(sender, BaseItem)
            For Each b As System.Windows.Forms.Control In strip.Controls
                If b.Tag Is it Then
                    b.Text = If(String.IsNullOrEmpty(it.Text), If(it.Didascalia(), it.Name), it.Text)
                    b.Visible = it.Visible
                End If
            Next
        End Sub
        ' named by part 007 (Antincendio)
        Public Sub SelectFirstVisibleRibbonTab()
            SelectedRibbonTabItem = Items.OfType(Of RibbonTabItem)().FirstOrDefault(Function(t) t.Visible)
        End Sub
    End Class
End Namespace
