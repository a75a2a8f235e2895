' Stand-in for Syncfusion.Windows.Forms.Tools.GroupBarItem: one section of a GroupBar: a header text and the control it shows (Client).
Namespace Syncfusion.Windows.Forms.Tools
    Public Class GroupBarItem
        Inherits System.ComponentModel.Component

        Public Property Text As String
        Private _client As System.Windows.Forms.Control
        Public Property Client As System.Windows.Forms.Control
            Get
                Return _client
            End Get
            Set(value As System.Windows.Forms.Control)
                _client = value
                RaiseEvent ClientChanged(Me, EventArgs.Empty)
            End Set
        End Property
        ' Raised as the item is given another control to show (its bar shows it at once when the item is the selected one).
        Public Event ClientChanged As EventHandler
        Public Property Font As System.Drawing.Font
        Public Property BackColor As System.Drawing.Color
        ' A hidden item gets no header in its bar.
        Public Property Visible As Boolean = True
    End Class
End Namespace
