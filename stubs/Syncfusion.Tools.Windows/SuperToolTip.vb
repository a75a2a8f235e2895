' Stand-in for Syncfusion.Windows.Forms.Tools.SuperToolTip: shows a ToolTipInfo in a small borderless window at a screen point, until the mouse
' leaves its control, it is clicked or ToolTipDuration (seconds) runs out.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class SuperToolTip
        Inherits System.ComponentModel.Component

        Private _window As System.Windows.Forms.Form
        Private ReadOnly tips As New Dictionary(Of System.Windows.Forms.Control, ToolTipInfo)

        Public Sub New(Optional ByVal owner As System.Windows.Forms.Control = Nothing)
        End Sub

        Public Enum FadingType
            ControlDefault
            System
            Disabled
            None = 3
        End Enum

        Public Enum SuperToolTipStyle
            [Default]
            Office2007Style
            VS2008
            Office2016Style
        End Enum

        Public Property ToolTipDuration As Integer
        Public Property UseFading As FadingType
        Public Property Style As SuperToolTipStyle
        Public Property MetroColor As System.Drawing.Color

        ' The control shows the info while the mouse rests on it.
        Public Sub SetToolTip(control As System.Windows.Forms.Control, info As ToolTipInfo)
            If Not tips.ContainsKey(control) Then
                AddHandler control.MouseHover, Sub() If tips.ContainsKey(control) AndAlso tips(control) IsNot Nothing Then Show(tips(control), System.Windows.Forms.Cursor.Position + New System.Drawing.Size(12, 16))
                AddHandler control.MouseLeave, Sub() Hide()
                AddHandler control.MouseDown, Sub() Hide()
            End If
            tips(control) = info
        End Sub

        Public Sub Show(info As ToolTipInfo, position As System.Drawing.Point)
            Hide()
            _window = New System.Windows.Forms.Form With {.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None, .ShowInTaskbar = False, .TopMost = True,
                .StartPosition = System.Windows.Forms.FormStartPosition.Manual, .Location = position, .AutoSize = True, .BackColor = System.Drawing.SystemColors.Info,
                .AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink, .MinimumSize = New System.Drawing.Size(1, 1)}
            Dim lbl As New System.Windows.Forms.Label With {.AutoSize = True, .Text = (info.Header.Text & vbCrLf & info.Body.Text & vbCrLf & info.Footer.Text).Trim()}
            _window.Controls.Add(lbl)
            AddHandler lbl.Click, Sub() Hide()
            AddHandler _window.Click, Sub() Hide()
            _timer.Interval = If(ToolTipDuration > 0, ToolTipDuration, 5) * 1000
            _timer.Start()
            _window.Show()
        End Sub

        Public Sub Hide()
            _timer.Stop()
            If _window IsNot Nothing Then _window.Close()
            _window = Nothing
        End Sub

        Private WithEvents _timer As New System.Windows.Forms.Timer

        Private Sub _timer_Tick(sender As Object, e As EventArgs) Handles _timer.Tick
            Hide()
        End Sub

        Private ReadOnly tipsAltri As New Dictionary(Of Object, ToolTipInfo)

        ''' <summary>The tip of an item that is not a control (a bar item): kept, shown by no hover of its own.</summary>
        Public Sub SetToolTip(item As Object, info As ToolTipInfo)
            tipsAltri(item) = info
        End Sub

        ' The wait before a tip shows (kept; the stand-in shows on the system's hover).
        Public Property InitialDelay As Integer
    End Class
End Namespace
