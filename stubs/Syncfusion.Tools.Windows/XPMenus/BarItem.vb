' Stand-in for Syncfusion.Windows.Forms.Tools.XPMenus.BarItem: a command item of a menu bar, with text and a Click event.
Namespace Syncfusion.Windows.Forms.Tools.XPMenus
    Public Class BarItem
        Inherits System.ComponentModel.Component

        Public Property BarName As String
        Public Property ID As String
        Public Property Text As String
        Public Property ShowToolTipInPopUp As Boolean
        Public Property SizeToFit As Boolean
        Public Property MetroColor As System.Drawing.Color
        Public Property WrapLength As Integer
        Public Property Style As Object

        Public Event Click As EventHandler

        Public Sub PerformClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
