' Stand-in for DevComponents.DotNetBar.CheckBoxItem: a check box of a bar, with an image per state.
Namespace DevComponents.DotNetBar
    Public Class CheckBoxItem
        Inherits BaseItem

        Private _checked As Boolean

        Public Event CheckedChanged As EventHandler(Of CheckBoxChangeEventArgs)

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If value = _checked Then Return
                _checked = value
                RaiseEvent CheckedChanged(Me, New CheckBoxChangeEventArgs(Me, eEventSource.Code))
            End Set
        End Property
        Public Property CheckBoxImageChecked As System.Drawing.Image
        Public Property CheckBoxImageUnChecked As System.Drawing.Image
        ' named by part 007 (Antincendio)
        Public Property CheckSignSize As System.Drawing.Size
        Public Property Stretch As Boolean
        Public Property Cursor As System.Windows.Forms.Cursor
        Public Property CheckBoxPosition As eCheckBoxPosition

        Public Sub SetChecked(ByVal valore As Boolean, ByVal origine As eEventSource)
            Checked = valore
        End Sub
    End Class
End Namespace
