' Stand-in for TXTextControl.TextControl (continued): the document's bookmarks.
Namespace TXTextControl
    Partial Public Class TextControl
        Private _targets As DocumentTargetCollection

        Public ReadOnly Property DocumentTargets As DocumentTargetCollection
            Get
                If _targets Is Nothing Then _targets = New DocumentTargetCollection(Me)
                Return _targets
            End Get
        End Property
    End Class
End Namespace
