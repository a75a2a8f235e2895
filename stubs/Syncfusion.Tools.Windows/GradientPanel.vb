' Stand-in for Syncfusion.Windows.Forms.Tools.GradientPanel: a Windows Forms Panel with a border colour drawn round it when flat.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class GradientPanel
        Inherits System.Windows.Forms.Panel
        Implements System.ComponentModel.ISupportInitialize

        Public Property Border3DStyle As System.Windows.Forms.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Public Property BorderColor As System.Drawing.Color = System.Drawing.Color.Transparent

        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            If BorderColor.A = 0 OrElse Width < 1 OrElse Height < 1 Then Return
            Using p As New System.Drawing.Pen(BorderColor)
                e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
            End Using
        End Sub

        ' the designers bracket their setup with BeginInit/EndInit: nothing to defer here
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
