' Stand-in for DevComponents.DotNetBar.Controls.Line: a control that draws a line in its fore colour.
Namespace DevComponents.DotNetBar.Controls
    Public Class Line
        Inherits System.Windows.Forms.Control

        Public Property Thickness As Integer = 1
        Public Property VerticalLine As Boolean
        Public Property DashStyle As System.Drawing.Drawing2D.DashStyle
        Public Property LineAlignment As System.Drawing.StringAlignment = System.Drawing.StringAlignment.Center
        Public Property StartLineCap As eLineEndType
        Public Property EndLineCap As eLineEndType

        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            Using p As New System.Drawing.Pen(ForeColor, Thickness)
                p.DashStyle = DashStyle
                p.StartCap = CapDi(StartLineCap)
                p.EndCap = CapDi(EndLineCap)
                If Not VerticalLine Then
                    e.Graphics.DrawLine(p, 0, Height \ 2, Width, Height \ 2)
                Else
                    e.Graphics.DrawLine(p, Width \ 2, 0, Width \ 2, Height)
                End If
            End Using
        End Sub

        Private Shared Function CapDi(t As eLineEndType) As System.Drawing.Drawing2D.LineCap
            Select Case t
                Case eLineEndType.Arrow : Return System.Drawing.Drawing2D.LineCap.ArrowAnchor
                Case eLineEndType.Rectangle : Return System.Drawing.Drawing2D.LineCap.SquareAnchor
                Case eLineEndType.Circle : Return System.Drawing.Drawing2D.LineCap.RoundAnchor
            End Select
            Return System.Drawing.Drawing2D.LineCap.Flat
        End Function

        ' the designers set a transparent BackColor, which a Control accepts only with this style
        Public Sub New()
            SetStyle(System.Windows.Forms.ControlStyles.SupportsTransparentBackColor, True)
        End Sub
    End Class
End Namespace
