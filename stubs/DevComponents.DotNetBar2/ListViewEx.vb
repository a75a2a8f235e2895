' Stand-in for DevComponents.DotNetBar.Controls.ListViewEx: a Windows Forms ListView.
Namespace DevComponents.DotNetBar.Controls
    Public Class ListViewEx
        Inherits System.Windows.Forms.ListView

        Public Property ColumnHeaderFont As System.Drawing.Font

        Public ReadOnly Property Border As New ElementStyle
        Public Property DisabledBackColor As System.Drawing.Color
        Public Property FocusCuesEnabled As Boolean
        ' named by part 009 (fire-safety materials search)
        ''' <summary>The column that takes the width the others leave (-1: none).</summary>
        Public Property FillColumnIndex As Integer = -1

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If FillColumnIndex < 0 OrElse FillColumnIndex >= Columns.Count Then Return
            Dim altre As Integer = 0
            For i As Integer = 0 To Columns.Count - 1
                If i <> FillColumnIndex Then altre += Columns(i).Width
            Next
            Columns(FillColumnIndex).Width = Math.Max(20, ClientSize.Width - altre)
        End Sub
    End Class
End Namespace
