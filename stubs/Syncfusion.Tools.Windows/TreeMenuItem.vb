' Stand-in for Syncfusion.Windows.Forms.Tools.TreeMenuItem: one entry of a TreeNavigator, a Windows Forms Label that shows its text and is clicked to open it.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TreeMenuItem
        Inherits System.Windows.Forms.Label

        Public Sub New()
            AutoSize = False
            Height = 24
            TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        End Sub

        Public Property ItemBackColor As System.Drawing.Color
            Get
                Return BackColor
            End Get
            Set(value As System.Drawing.Color)
                BackColor = value
            End Set
        End Property
        ' named by 021 (results tables): the colour of the item while selected (kept as set; the navigator highlights it)
        Public Property SelectedColor As System.Drawing.Color
    End Class
End Namespace
