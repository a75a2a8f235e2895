' Stand-in for DevComponents.DotNetBar.SuperTabControl: a control with a strip of tabs (SuperTabItems and command buttons), each tab showing its panel.
Namespace DevComponents.DotNetBar
    Partial Public Class SuperTabControl
        Inherits System.Windows.Forms.Panel

        ' The strip grows to as many rows as its tabs need, so no tab wraps out of sight.
        Private ReadOnly strip As New System.Windows.Forms.FlowLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Top, .Height = 28, .MinimumSize = New System.Drawing.Size(0, 28), .AutoSize = True}

        Public ReadOnly Property Tabs As New SubItemsCollection()
        Public Property TabStripColor As SuperTabColorTable = New SuperTabColorTable()

        Public Sub New()
            Controls.Add(strip)
            AddHandler Tabs.Changed, Sub() ShowTabs()
        End Sub

        ' The strip is docked before the panels (last in the z-order), so a panel docked Fill takes the room beside the strip, not the room it covers.
        Protected Overrides Sub OnControlAdded(e As System.Windows.Forms.ControlEventArgs)
            MyBase.OnControlAdded(e)
            If e.Control IsNot strip Then strip.SendToBack()
        End Sub

        ' One button per tab: a SuperTabItem brings its panel to the front, a CheckBoxItem is ticked or cleared, a ButtonItem
        ' runs its command.
        Private Sub ShowTabs()
            strip.Controls.Clear()
            For Each i As BaseItem In Tabs
                Dim item As BaseItem = i
                ' a label item among the tabs (a group's title or a separator) is a label with its own text
                If TypeOf i Is LabelItem Then strip.Controls.Add(New System.Windows.Forms.Label With {.Text = i.Text, .AutoSize = True, .Visible = i.Visible, .Tag = i}) : Continue For
                ' a tab's text may carry DotNetBar's markup (<b>, <br/>, <font ...>): shown as its plain words
                Dim b As New System.Windows.Forms.Button With {.Text = Testo(i), .AutoSize = True, .Visible = i.Visible, .Tag = i}
                AddHandler b.Click, Sub()
                                        Dim t = TryCast(item, SuperTabItem)
                                        If t IsNot Nothing Then
                                            SelectedTab = t
                                        ElseIf TypeOf item Is CheckBoxItem Then
                                            DirectCast(item, CheckBoxItem).CliccatoDallUtente()
                                        Else
                                            item.RaiseClick()
                                        End If
                                    End Sub
                strip.Controls.Add(b)
            Next
        End Sub

        Private Shared Function Testo(i As BaseItem) As String
            Return System.Text.RegularExpressions.Regex.Replace(If(i.Didascalia(), "").Replace("<br/>", " "), "<[^>]+>", "")
        End Function

        ' A tab hidden or shown, or given another text, after the strip was made: its button follows it (looked at
        ' whenever the program is idle, as the items tell no one of their changes).
        Private Sub Aggiorna(sender As Object, e As EventArgs)
            For Each c As System.Windows.Forms.Control In strip.Controls
                Dim i = TryCast(c.Tag, BaseItem)
                If i Is Nothing Then Continue For
                If c.Visible <> i.Visible Then c.Visible = i.Visible
                Dim t = If(TypeOf i Is LabelItem, i.Text, Testo(i))
                If c.Text <> t Then c.Text = t
            Next
        End Sub

        Protected Overrides Sub OnHandleDestroyed(e As EventArgs)
            RemoveHandler System.Windows.Forms.Application.Idle, AddressOf Aggiorna
            MyBase.OnHandleDestroyed(e)
        End Sub
        Public Property ImageAlignment As ImageAlignment
        Public Property CloseButtonPosition As eTabCloseButtonPosition
        Public Property AntiAlias As Boolean
    End Class
End Namespace
