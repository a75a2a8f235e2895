' Stand-in for DevComponents.DotNetBar.Controls.ListViewEx: a Windows Forms ListView.
Namespace DevComponents.DotNetBar.Controls
    Partial Public Class ListViewEx
        Inherits System.Windows.Forms.ListView

        Public Property ColumnHeaderFont As System.Drawing.Font

        Public ReadOnly Property Border As New ElementStyle
        Public Property DisabledBackColor As System.Drawing.Color
        Public Property FocusCuesEnabled As Boolean

        ' the search lists of the archives' base (SearchControlList.ListRicerca) reach the list itself as Lista,
        ' and FillColumnIndex is the column that takes the width left over
        Public ReadOnly Property Lista As System.Windows.Forms.ListView
            Get
                Return Me
            End Get
        End Property

        Public Property FillColumnIndex As Integer = -1

        Protected Overrides Sub OnResize(e As System.EventArgs)
            MyBase.OnResize(e)
            If FillColumnIndex < 0 OrElse FillColumnIndex >= Columns.Count Then Return
            Dim w = ClientSize.Width
            For Each c As System.Windows.Forms.ColumnHeader In Columns
                If c.Index <> FillColumnIndex Then w -= c.Width
            Next
            If w > 0 Then Columns(FillColumnIndex).Width = w
        End Sub
    End Class
End Namespace
