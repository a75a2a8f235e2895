' Stand-in for Syncfusion.Windows.Forms.Tools.GroupBarItemCollection: the sections of a GroupBar, telling it when they change.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class GroupBarItemCollection
        Inherits System.Collections.ObjectModel.ObservableCollection(Of GroupBarItem)

        Public Sub AddRange(items As GroupBarItem())
            For Each it In items
                Add(it)
            Next
        End Sub
    End Class
End Namespace
