' Stand-in for Syncfusion.Windows.Forms.Tools.StatusBarAdv: a status bar panel holding the controls added to it, with a border colour and style.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class StatusBarAdv
        Inherits System.Windows.Forms.Panel

        Public Property BorderColor As System.Drawing.Color = System.Drawing.SystemColors.ControlDark
        Public Property Border3DStyle As System.Windows.Forms.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat

        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            If BorderStyle = System.Windows.Forms.BorderStyle.None Then
                Using p As New System.Drawing.Pen(BorderColor)
                    e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End Sub
    End Class
End Namespace
