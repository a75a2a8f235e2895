' Stand-in for DevComponents.DotNetBar.Controls.CircularProgress: a control drawing its progress (Value of 0..Maximum) as a ring; while running it turns.
Namespace DevComponents.DotNetBar.Controls
    Public Class CircularProgress
        Inherits System.Windows.Forms.Control

        Private ReadOnly timer As New System.Windows.Forms.Timer With {.Interval = 100}
        Private angle As Integer
        Private _value As Integer
        Private _running As Boolean

        Public ReadOnly Property BackgroundStyle As New DevComponents.DotNetBar.ElementStyle
        Public Property Style As DevComponents.DotNetBar.eDotNetBarStyle
        Public Property ProgressBarType As DevComponents.DotNetBar.eCircularProgressType
        Public Property ProgressColor As System.Drawing.Color = System.Drawing.Color.DarkGray
        Public Property ProgressTextColor As System.Drawing.Color
        Public Property ProgressText As String = ""
        Public Property ProgressTextVisible As Boolean

        Public Sub New()
            DoubleBuffered = True
            ' the designers give it a transparent back colour
            SetStyle(System.Windows.Forms.ControlStyles.SupportsTransparentBackColor, True)
            AddHandler timer.Tick, Sub()
                                       angle = (angle + 30) Mod 360
                                       Invalidate()
                                   End Sub
        End Sub

        Public Property Maximum As Integer = 100
        Public Property FocusCuesEnabled As Boolean
        Public Property AnimationSpeed As Integer
            Get
                Return timer.Interval
            End Get
            Set(value As Integer)
                timer.Interval = Math.Max(1, value)
            End Set
        End Property

        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(value As Integer)
                _value = Math.Max(0, Math.Min(Maximum, value))
                Invalidate()
            End Set
        End Property

        Public Property IsRunning As Boolean
            Get
                Return _running
            End Get
            Set(value As Boolean)
                _running = value
                timer.Enabled = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            Dim d As Integer = Math.Min(Width, Height) - 8
            If d <= 0 Then Return
            Dim r As New System.Drawing.Rectangle((Width - d) \ 2, (Height - d) \ 2, d, d)
            Using p As New System.Drawing.Pen(ProgressColor, Math.Max(2, d \ 10))
                If _running Then
                    e.Graphics.DrawArc(p, r, angle, 90)
                ElseIf _value > 0 Then
                    e.Graphics.DrawArc(p, r, -90, 360 * _value \ Math.Max(1, Maximum))
                End If
            End Using
            If ProgressTextVisible AndAlso Not String.IsNullOrEmpty(ProgressText) Then
                System.Windows.Forms.TextRenderer.DrawText(e.Graphics, ProgressText, Font, ClientRectangle, If(ProgressTextColor.IsEmpty, ForeColor, ProgressTextColor), System.Windows.Forms.TextFormatFlags.HorizontalCenter Or System.Windows.Forms.TextFormatFlags.VerticalCenter Or System.Windows.Forms.TextFormatFlags.WordBreak)
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
