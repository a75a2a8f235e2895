' Stand-in for Syncfusion.Windows.Forms.ScrollControl: the base of Syncfusion's scrolling controls (mouse-wheel settings, the horizontal
' bar's step, batched updates that repaint once at the end).
Namespace Syncfusion.Windows.Forms
    Public Class ScrollControl
        Inherits System.Windows.Forms.Control

        Private ReadOnly _hScrollBar As New System.Windows.Forms.HScrollBar()
        Private _updating As Integer

        Public Property EnableIntelliMouse As Boolean
        Public Property SmoothMouseWheelScrolling As Boolean

        Public ReadOnly Property HScrollBar As System.Windows.Forms.HScrollBar
            Get
                Return _hScrollBar
            End Get
        End Property

        Public ReadOnly Property IsUpdating As Boolean
            Get
                Return _updating > 0
            End Get
        End Property

        Public Overridable Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Overridable Sub EndUpdate()
            If _updating > 0 Then _updating -= 1
            If _updating = 0 Then Invalidate()
        End Sub
    End Class
End Namespace
