''' <summary>
''' A panel with a one-pixel border round the controls it holds (the designers give it Padding 1 and a white back).
''' </summary>
Public Class ctrPannelloConBordo
    Inherits System.Windows.Forms.Panel

    Public Property ColoreBordo As Color = Color.Silver

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Using p As New Pen(ColoreBordo)
            e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
        End Using
    End Sub
End Class
