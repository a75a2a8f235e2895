' Stand-in for the colours of a DevComponents SuperTabItem by tab side (Default, Top, Bottom, Left, Right) and state (Normal, Selected).
Namespace DevComponents.DotNetBar
    Public Class SuperTabItemColorTable
        Public ReadOnly Property [Default] As New SuperTabItemStateColorTable()
        Public ReadOnly Property Bottom As New SuperTabItemStateColorTable()
        Public ReadOnly Property Left As New SuperTabItemStateColorTable()
        Public ReadOnly Property Right As New SuperTabItemStateColorTable()
    End Class
End Namespace
