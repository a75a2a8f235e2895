' Stand-in for DevComponents.DotNetBar.Controls.TextBoxX: a Windows Forms TextBox; an empty box shows its watermark text
' (grey, drawn inside the box) until it gets the focus.
Namespace DevComponents.DotNetBar.Controls
    Public Class TextBoxX
        Inherits System.Windows.Forms.TextBox

        Public Property WatermarkBehavior As eWatermarkBehavior
        ' The watermark is drawn (WndProc below), not a child control: 004's DataChangeListener hooks only boxes without
        ' children, so a box with a child label lost its changes.
        Public Property WatermarkText As String
            Get
                Return _watermarkText
            End Get
            Set(value As String)
                _watermarkText = If(value, "")
                Invalidate()
            End Set
        End Property
        Private _watermarkText As String = ""

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            MyBase.OnLeave(e)
            Invalidate()
        End Sub
        Public Property WatermarkColor As System.Drawing.Color

        Public Event ButtonCustomClick As EventHandler
        Public Event ButtonCustom2Click As EventHandler

        Public ReadOnly Property Border As New ElementStyle
        Public ReadOnly Property ButtonCustom As InputButtonSettings = NewCustomButton(0)
        Public ReadOnly Property ButtonCustom2 As InputButtonSettings = NewCustomButton(1)
        Public Property DisabledBackColor As System.Drawing.Color
        Public Property WatermarkFont As System.Drawing.Font
        Public Property PreventEnterBeep As Boolean
        Public Property WatermarkImage As System.Drawing.Image
        ''' <summary>When set, entering the box selects all its text.</summary>
        Public Property AutoSelectAll As Boolean
        Public Property WatermarkEnabled As Boolean = True

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            Invalidate()
            If AutoSelectAll Then SelectAll()
        End Sub

        ' The custom buttons sit at the right end inside the box once their settings make them visible; the first raises ButtonCustomClick, the second ButtonCustom2Click.
        Private Function NewCustomButton(index As Integer) As InputButtonSettings
            Dim b As New System.Windows.Forms.Button With {.Visible = False, .Dock = System.Windows.Forms.DockStyle.Right, .Width = 20, .Cursor = System.Windows.Forms.Cursors.Default}
            If index = 0 Then AddHandler b.Click, Sub() RaiseEvent ButtonCustomClick(Me, EventArgs.Empty)
            If index = 1 Then AddHandler b.Click, Sub() RaiseEvent ButtonCustom2Click(Me, EventArgs.Empty)
            Return New InputButtonSettings(Me, b)
        End Function

        ' The watermark: drawn greyed over the empty box while it has no focus.
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            MyBase.WndProc(m)
            If m.Msg = &HF AndAlso WatermarkEnabled AndAlso WatermarkText <> "" AndAlso Text = "" AndAlso Not Focused Then
                Using g As System.Drawing.Graphics = CreateGraphics()
                    System.Windows.Forms.TextRenderer.DrawText(g, WatermarkText, If(WatermarkFont, Font), ClientRectangle, System.Drawing.SystemColors.GrayText, System.Windows.Forms.TextFormatFlags.VerticalCenter Or System.Windows.Forms.TextFormatFlags.Left)
                End Using
            End If
        End Sub

        ' named by part 028 (solar)
        Public Property WatermarkImageAlignment As System.Drawing.ContentAlignment
    End Class
End Namespace
