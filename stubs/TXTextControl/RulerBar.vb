' Stand-in for TXTextControl.RulerBar: a ruler with centimetre marks along the top or left of the text.
Namespace TXTextControl
    Public Class RulerBar
        Inherits System.Windows.Forms.Control

        Private _alignment As RulerBarAlignment = RulerBarAlignment.Top

        Public Sub New()
            Dock = System.Windows.Forms.DockStyle.Top
            Height = 20
            BackColor = System.Drawing.SystemColors.Control
            SetStyle(System.Windows.Forms.ControlStyles.ResizeRedraw Or System.Windows.Forms.ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property Alignment As RulerBarAlignment
            Get
                Return _alignment
            End Get
            Set(value As RulerBarAlignment)
                _alignment = value
                If value = RulerBarAlignment.Left Then
                    Dock = System.Windows.Forms.DockStyle.Left
                    Width = 20
                Else
                    Dock = System.Windows.Forms.DockStyle.Top
                    Height = 20
                End If
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            Dim vertical = _alignment = RulerBarAlignment.Left
            Dim perCm = e.Graphics.DpiX / 2.54F
            Dim length = If(vertical, Height, Width)
            Dim i = 0
            While i * perCm / 4 < length
                Dim p = i * perCm / 4
                Dim tick = If(i Mod 4 = 0, 8, If(i Mod 2 = 0, 5, 3))
                If vertical Then
                    e.Graphics.DrawLine(System.Drawing.Pens.Gray, Width - tick, p, Width, p)
                Else
                    e.Graphics.DrawLine(System.Drawing.Pens.Gray, p, Height - tick, p, Height)
                End If
                i += 1
            End While
        End Sub
    End Class
    ' The border the designer sets.
    Partial Public Class RulerBar
        Public Shadows Property BorderStyle As RulerBarBorderStyle
    End Class
End Namespace
