' Stand-in for DevComponents.DotNetBar.Controls.ComboTree: a drop-down list of tree nodes; SelectedIndex runs over Nodes.
Namespace DevComponents.DotNetBar.Controls
    Public Class ComboTree
        Inherits System.Windows.Forms.ComboBox

        Public ReadOnly Property Nodes As New List(Of DevComponents.AdvTree.Node)

        Public Event ButtonCustomClick As EventHandler
        ' The custom button sits at the right end inside the box once made visible; it raises ButtonCustomClick.
        Public ReadOnly Property ButtonCustom As InputButtonSettings = NewCustomButton()

        Private Function NewCustomButton() As InputButtonSettings
            Dim b As New System.Windows.Forms.Button With {.Visible = False, .Dock = System.Windows.Forms.DockStyle.Right, .Width = 20}
            AddHandler b.Click, Sub() RaiseEvent ButtonCustomClick(Me, EventArgs.Empty)
            Return New InputButtonSettings(Me, b)
        End Function

        ''' <summary>Refills the list from Nodes (each shown by its text).</summary>
        Public Sub RefreshItems()
            BeginUpdate()
            Items.Clear()
            For Each n In Nodes
                Items.Add(n.Text)
            Next
            EndUpdate()
        End Sub

        Public Property SelectedNode As DevComponents.AdvTree.Node
            Get
                Return If(SelectedIndex >= 0 AndAlso SelectedIndex < Nodes.Count, Nodes(SelectedIndex), Nothing)
            End Get
            Set(value As DevComponents.AdvTree.Node)
                SelectedIndex = Nodes.IndexOf(value)
            End Set
        End Property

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
            Dim b As New System.Windows.Forms.Button With {.Visible = False, .Dock = System.Windows.Forms.DockStyle.Right, .Width = 20}
            AddHandler b.Click, Sub() RaiseEvent ButtonCustom2Click(Me, EventArgs.Empty)
            Return New InputButtonSettings(Me, b)
        End Function
    End Class
End Namespace
