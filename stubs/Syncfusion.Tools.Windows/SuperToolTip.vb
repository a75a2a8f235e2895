' Stand-in for Syncfusion.Windows.Forms.Tools.SuperToolTip: shows a ToolTipInfo in a small borderless window at a screen point, until hidden.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class SuperToolTip
        Inherits System.ComponentModel.Component

        Private _window As System.Windows.Forms.Form

        Public Sub Show(info As ToolTipInfo, position As System.Drawing.Point)
            Hide()
            _window = New System.Windows.Forms.Form With {.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None, .ShowInTaskbar = False, .TopMost = True,
                .StartPosition = System.Windows.Forms.FormStartPosition.Manual, .Location = position, .AutoSize = True, .BackColor = System.Drawing.SystemColors.Info}
            Dim lbl As New System.Windows.Forms.Label With {.AutoSize = True, .Text = (info.Header.Text & vbCrLf & info.Body.Text).Trim()}
            _window.Controls.Add(lbl)
            _window.Show()
        End Sub

        Public Sub Hide()
            If _window IsNot Nothing Then _window.Close()
            _window = Nothing
        End Sub
    End Class
End Namespace
