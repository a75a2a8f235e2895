' Stand-in for Syncfusion.Windows.Forms.TabBarPageCollection: the pages of a TabBarSplitterControl, in the order of their tabs.
Namespace Syncfusion.Windows.Forms
    Public Class TabBarPageCollection
        Private ReadOnly owner As TabBarSplitterControl

        Public Sub New(owner As TabBarSplitterControl)
            Me.owner = owner
        End Sub

        Public Sub Add(page As TabBarPage)
            owner.TabPages.Add(page)
        End Sub

        Public Sub Clear()
            owner.TabPages.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return owner.TabPages.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As TabBarPage
            Get
                Return CType(owner.TabPages(index), TabBarPage)
            End Get
        End Property
    End Class
End Namespace
