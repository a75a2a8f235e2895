' Stand-in for Syncfusion.Windows.Forms.Tools.DrawTabEventArgs: one tab to paint; the Draw* methods paint its default parts (border, back, text).
Namespace Syncfusion.Windows.Forms.Tools
    Public Class DrawTabEventArgs
        Inherits System.Windows.Forms.DrawItemEventArgs

        Private ReadOnly _text As String

        Public Sub New(g As System.Drawing.Graphics, font As System.Drawing.Font, bounds As System.Drawing.Rectangle, index As Integer, state As System.Windows.Forms.DrawItemState, text As String)
            MyBase.New(g, font, bounds, index, state)
            _text = text
        End Sub

        Public Sub DrawBorders()
            Graphics.DrawRectangle(System.Drawing.SystemPens.ControlDark, Bounds)
        End Sub

        Public Shadows Sub DrawBackground()
            If Not _backColor.IsEmpty Then
                Using b As New System.Drawing.SolidBrush(_backColor)
                    Graphics.FillRectangle(b, Bounds)
                End Using
            ElseIf (State And System.Windows.Forms.DrawItemState.Selected) > 0 Then
                Graphics.FillRectangle(System.Drawing.SystemBrushes.ControlLight, Bounds)
            End If
        End Sub

        Public Sub DrawInterior()
            System.Windows.Forms.TextRenderer.DrawText(Graphics, _text, Font, Bounds, If(_foreColor.IsEmpty, System.Drawing.SystemColors.ControlText, _foreColor))
        End Sub

        ' The colours the handler sets for this tab before the default parts are painted (empty: the defaults).
        Private _backColor As System.Drawing.Color = System.Drawing.Color.Empty
        Private _foreColor As System.Drawing.Color = System.Drawing.Color.Empty

        Public Shadows Property BackColor As System.Drawing.Color
            Get
                Return If(_backColor.IsEmpty, MyBase.BackColor, _backColor)
            End Get
            Set(value As System.Drawing.Color)
                _backColor = value
            End Set
        End Property

        Public Shadows Property ForeColor As System.Drawing.Color
            Get
                Return If(_foreColor.IsEmpty, MyBase.ForeColor, _foreColor)
            End Get
            Set(value As System.Drawing.Color)
                _foreColor = value
            End Set
        End Property
    End Class
End Namespace
