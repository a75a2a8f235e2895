' Stand-in for DevComponents.DotNetBar.SuperTabControl (continued): moving to the next/previous tab, and the strip's look once shown.
Namespace DevComponents.DotNetBar
    Partial Public Class SuperTabControl
        Implements System.ComponentModel.ISupportInitialize

        Public Function SelectNextTab() As Boolean
            Return MoveTab(1)
        End Function

        Public Function SelectPreviousTab() As Boolean
            Return MoveTab(-1)
        End Function

        Private Function MoveTab(stepBy As Integer) As Boolean
            Dim i = SelectedTabIndex + stepBy
            If i < 0 OrElse i >= Tabs.Count Then Return False
            SelectedTabIndex = i
            Return SelectedTabIndex = i
        End Function

        ' Tab texts may come after the tabs (from resources): the strip is drawn again when the control is shown; a strip on the left or right runs top-down beside the panels.
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            If TabAlignment = eTabStripAlignment.Left OrElse TabAlignment = eTabStripAlignment.Right Then
                strip.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
                strip.WrapContents = False
                strip.AutoSize = False
                strip.AutoScroll = True
                strip.Dock = If(TabAlignment = eTabStripAlignment.Left, System.Windows.Forms.DockStyle.Left, System.Windows.Forms.DockStyle.Right)
                strip.Width = 220
            End If
            ShowTabs()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
