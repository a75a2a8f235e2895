' Stand-in for TXTextControl.ButtonBar: a formatting tool bar (bold, italic, underline, alignment) working on the TextControl it is given.
Namespace TXTextControl
    Public Class ButtonBar
        Inherits System.Windows.Forms.ToolStrip

        Private _tc As TextControl
        Public Shadows Property BorderStyle As ButtonBarBorderStyle

        Public Sub New()
            MyBase.New(New System.Windows.Forms.ToolStripItem() {})
            Dock = System.Windows.Forms.DockStyle.Top
            GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
            Add("B", Sub(t) Toggle(t, System.Drawing.FontStyle.Bold))
            Add("I", Sub(t) Toggle(t, System.Drawing.FontStyle.Italic))
            Add("U", Sub(t) Toggle(t, System.Drawing.FontStyle.Underline))
            Items.Add(New System.Windows.Forms.ToolStripSeparator())
            Add("<", Sub(t) t.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Left)
            Add("=", Sub(t) t.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Center)
            Add(">", Sub(t) t.SelectionAlignment = System.Windows.Forms.HorizontalAlignment.Right)
        End Sub

        Public Property TextControl As TextControl
            Get
                Return _tc
            End Get
            Set(value As TextControl)
                _tc = value
            End Set
        End Property

        Private Sub Add(caption As String, action As Action(Of TextControl))
            Items.Add(New System.Windows.Forms.ToolStripButton(caption, Nothing, Sub(s, e) If _tc IsNot Nothing Then action(_tc)))
        End Sub

        Private Shared Sub Toggle(t As TextControl, style As System.Drawing.FontStyle)
            Dim f = If(t.SelectionFont, t.Font)
            t.SelectionFont = New System.Drawing.Font(f, f.Style Xor style)
        End Sub
    End Class
    ' The buttons' drawing style the designer sets.
    Partial Public Class ButtonBar
        Public Property ButtonStyle As ButtonStyle
    End Class
End Namespace
