' Stand-in for DevComponents.DotNetBar.CircularProgressItem (continued): the designer settings 021's archive viewer gives
' it (a separator before it, its text shown, sub-items shown); the bar stand-in shows items as buttons, so they are kept only.
Namespace DevComponents.DotNetBar
    Partial Public Class CircularProgressItem
        Public Property BeginGroup As Boolean
        Public Property ShowSubItems As Boolean = True
        Public Property TextVisible As Boolean
    End Class
End Namespace
