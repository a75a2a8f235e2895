' Stand-in for DevComponents.DotNetBar.Validator.Highlighter: keeps a highlight colour per control and draws it as a frame around the control on its container.
Namespace DevComponents.DotNetBar.Validator
    Public Class Highlighter
        Inherits System.ComponentModel.Component

        Private ReadOnly _colors As New Dictionary(Of System.Windows.Forms.Control, eHighlightColor)
        Private _container As System.Windows.Forms.Control

        Public Property CustomHighlightColors As System.Drawing.Color()
        Public Property LicenseKey As String

        Public Property FocusHighlightColor As eHighlightColor
        Public Property ContainerControl As System.Windows.Forms.Control
            Get
                Return _container
            End Get
            Set(value As System.Windows.Forms.Control)
                If _container IsNot Nothing Then RemoveHandler _container.Paint, AddressOf PaintFrames
                _container = value
                If _container IsNot Nothing Then AddHandler _container.Paint, AddressOf PaintFrames
            End Set
        End Property

        Public Sub SetHighlightColor(c As System.Windows.Forms.Control, color As eHighlightColor)
            _colors(c) = color
            _container?.Invalidate()
        End Sub

        Public Function GetHighlightColor(c As System.Windows.Forms.Control) As eHighlightColor
            Dim color As eHighlightColor
            _colors.TryGetValue(c, color)
            Return color
        End Function

        Private Sub PaintFrames(sender As Object, e As System.Windows.Forms.PaintEventArgs)
            For Each kv In _colors
                If kv.Value = eHighlightColor.None OrElse Not kv.Key.Visible OrElse kv.Key.Parent IsNot _container Then Continue For
                Dim col As System.Drawing.Color = System.Drawing.Color.Green
                If kv.Value = eHighlightColor.Custom AndAlso CustomHighlightColors IsNot Nothing AndAlso CustomHighlightColors.Length > 0 Then col = CustomHighlightColors(0)
                Using p As New System.Drawing.Pen(col, 2)
                    Dim r As System.Drawing.Rectangle = kv.Key.Bounds
                    r.Inflate(1, 1)
                    e.Graphics.DrawRectangle(p, r)
                End Using
            Next
        End Sub
    End Class
End Namespace
