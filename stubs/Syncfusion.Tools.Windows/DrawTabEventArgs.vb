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
            If (State And System.Windows.Forms.DrawItemState.Selected) > 0 Then Graphics.FillRectangle(System.Drawing.SystemBrushes.ControlLight, Bounds)
        End Sub

        Public Sub DrawInterior()
            System.Windows.Forms.TextRenderer.DrawText(Graphics, _text, Font, Bounds, System.Drawing.SystemColors.ControlText)
        End Sub
    End Class
End Namespace
