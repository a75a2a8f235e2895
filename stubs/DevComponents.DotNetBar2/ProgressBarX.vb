' Stand-in for DevComponents.DotNetBar.Controls.ProgressBarX: a progress bar drawn in its chunk colour, with its text over it.
Namespace DevComponents.DotNetBar.Controls
    Public Class ProgressBarX
        Inherits System.Windows.Forms.ProgressBar

        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property Style As eDotNetBarStyle
        Public Property ChunkColor As System.Drawing.Color = System.Drawing.Color.Green
        Public Property ChunkColor2 As System.Drawing.Color

        Private _textVisible As Boolean

        Public Sub New()
            SetStyle(System.Windows.Forms.ControlStyles.UserPaint Or System.Windows.Forms.ControlStyles.AllPaintingInWmPaint Or System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property TextVisible As Boolean
            Get
                Return _textVisible
            End Get
            Set(value As Boolean)
                _textVisible = value
                Invalidate()
            End Set
        End Property

        Public Property ProgressType As eProgressItemType
            Get
                Return If(MyBase.Style = System.Windows.Forms.ProgressBarStyle.Marquee, eProgressItemType.Marquee, eProgressItemType.Standard)
            End Get
            Set(value As eProgressItemType)
                MyBase.Style = If(value = eProgressItemType.Marquee, System.Windows.Forms.ProgressBarStyle.Marquee, System.Windows.Forms.ProgressBarStyle.Blocks)
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            e.Graphics.Clear(BackColor)
            Dim span As Integer = Maximum - Minimum
            If span > 0 Then
                Using b As New System.Drawing.SolidBrush(ChunkColor)
                    e.Graphics.FillRectangle(b, 0, 0, CInt(Width * (Value - Minimum) / span), Height)
                End Using
            End If
            If _textVisible Then
                System.Windows.Forms.TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor)
            End If
        End Sub
    End Class
End Namespace
