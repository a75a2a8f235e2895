' Stand-in for Syncfusion.Windows.Forms.Tools.TabPageAdv: a page of a TabControlAdv; a page whose TabVisible is False keeps its place but shows no tab.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TabPageAdv
        Inherits System.Windows.Forms.Panel

        Private _tabVisible As Boolean = True

        Public Property Image As System.Drawing.Image
        Public Property TabBackColor As System.Drawing.Color
        Public Property ImageSize As System.Drawing.Size
        Public Property ShowCloseButton As Boolean = True
        Public Property ToolTipText As String
        Public Property ThemesEnabled As Boolean
        Public Property SuperTooltip As ToolTipInfo

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Property TabVisible As Boolean
            Get
                Return _tabVisible
            End Get
            Set(value As Boolean)
                _tabVisible = value
                Parent?.Invalidate()
            End Set
        End Property

        Public Property IsTransparent As Boolean

        Public Event Closing(sender As Object, args As TabPageAdvClosingEventArgs)
        Public Event Closed As System.EventHandler

        ' From the tab's close box: asks Closing, then the control removes the page and Closed follows.
        Friend Function ChiedeChiusura() As Boolean
            Dim a As New TabPageAdvClosingEventArgs(Me)
            RaiseEvent Closing(Me, a)
            Return Not a.Cancel
        End Function

        ' Closes the page as its close box does: Closing may keep it; else it leaves its tab control and Closed follows.
        Public Sub Close()
            If Not ChiedeChiusura() Then Return
            If Parent IsNot Nothing Then Parent.Controls.Remove(Me)
            Chiusa()
        End Sub

        Friend Sub Chiusa()
            RaiseEvent Closed(Me, System.EventArgs.Empty)
        End Sub
    End Class
End Namespace
