' Orders groups by Name using String.Compare, which is case-sensitive, unlike the name lookups in
' GroupCollection.
Namespace Groups
Public Class GroupComparer
    Implements IComparer(Of Group)

#Region "New"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Functions"
    Public Overloads Function Compare(ByVal x As Group, ByVal y As Group) As Integer Implements IComparer(Of Group).Compare
        Return String.Compare(x.Name, y.Name)
    End Function
#End Region

End Class
End Namespace
