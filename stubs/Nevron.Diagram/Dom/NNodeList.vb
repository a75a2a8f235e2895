' Stand-in for Nevron.Dom.NNodeList: a list of nodes (ToArray(type) gives a typed array).
Namespace Nevron.Dom
    Public Class NNodeList
        Inherits ArrayList
    End Class
End Namespace
