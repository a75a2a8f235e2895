' Stand-in for Syncfusion.Windows.Forms.Tools.GroupBarItem: one section of a GroupBar: a header text and the control it shows (Client).
Namespace Syncfusion.Windows.Forms.Tools
    Public Class GroupBarItem
        Inherits System.ComponentModel.Component

        Private _text As String
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                RaiseEvent HeaderChanged(Me, EventArgs.Empty)
            End Set
        End Property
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
        Private _visible As Boolean = True
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                RaiseEvent HeaderChanged(Me, EventArgs.Empty)
            End Set
        End Property
        ' Raised as the header's text or visibility changes (the bar lays its headers out again: the designers and
        ' the code give the texts after the items are in the bar).
        Public Event HeaderChanged As EventHandler
    End Class
End Namespace
