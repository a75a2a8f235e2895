' Stand-in for DevComponents.DotNetBar.SuperTabControl: a control with a strip of tabs (SuperTabItems and command buttons), each tab showing its panel.
Namespace DevComponents.DotNetBar
    Partial Public Class SuperTabControl
        Inherits System.Windows.Forms.Panel

        Private ReadOnly strip As New System.Windows.Forms.FlowLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Top, .Height = 28}

        Public ReadOnly Property Tabs As New SubItemsCollection()
        Public Property TabStripColor As SuperTabColorTable = New SuperTabColorTable()

        Public Sub New()
            Controls.Add(strip)
            AddHandler Tabs.Changed, Sub() ShowTabs()
        End Sub

        ' One button per tab: a SuperTabItem brings its panel to the front, a ButtonItem runs its command.
        Private Sub ShowTabs()
            strip.Controls.Clear()
            For Each i As BaseItem In Tabs
                Dim item As BaseItem = i
                ' a label item among the tabs (a group's title or a separator) is a label with its own text
                If TypeOf i Is LabelItem Then strip.Controls.Add(New System.Windows.Forms.Label With {.Text = i.Text, .AutoSize = True, .Visible = i.Visible, .Tag = i}) : Continue For
                ' a tab's text may carry DotNetBar's markup (<b>, <br/>, <font ...>): shown as its plain words
                Dim testo = System.Text.RegularExpressions.Regex.Replace(If(i.Didascalia(), "").Replace("<br/>", " "), "<[^>]+>", "")
                Dim b As New System.Windows.Forms.Button With {.Text = testo, .AutoSize = True, .Visible = i.Visible, .Tag = i}
                AddHandler b.Click, Sub()
                                        Dim t = TryCast(item, SuperTabItem)
                                        If t IsNot Nothing Then SelectedTab = t Else item.RaiseClick()
                                    End Sub
                strip.Controls.Add(b)
            Next
        End Sub
        Public Property ImageAlignment As ImageAlignment
        Public Property CloseButtonPosition As eTabCloseButtonPosition
        Public Property AntiAlias As Boolean
    End Class
End Namespace
