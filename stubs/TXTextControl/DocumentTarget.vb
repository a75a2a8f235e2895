' Stand-in for TXTextControl.DocumentTarget: a named place in the text (a bookmark); its position follows edits made through the control.
Namespace TXTextControl
    Public Class DocumentTarget
        Implements ITracked

        Friend Owner As TextControl

        Public ReadOnly Property TargetName As String

        Public Sub New(targetName As String)
            Me.TargetName = targetName
        End Sub

        ''' <summary>The character position of the target (0-based).</summary>
        Public ReadOnly Property Start As Integer
            Get
                Return RangeStart
            End Get
        End Property

        Friend Property RangeStart As Integer Implements ITracked.RangeStart
        Friend Property RangeLength As Integer Implements ITracked.RangeLength

        ''' <summary>Puts the caret on the target and scrolls the text to show it.</summary>
        Public Sub ScrollTo()
            If Owner Is Nothing Then Return
            Owner.Select(System.Math.Min(RangeStart, Owner.TextLength), 0)
            Owner.ScrollToCaret()
        End Sub
    End Class
End Namespace
