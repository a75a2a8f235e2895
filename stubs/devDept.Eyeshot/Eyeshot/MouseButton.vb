' Stand-in for devDept.Eyeshot.MouseButton: the mouse button and modifier key that start zoom, pan or rotate.
Namespace devDept.Eyeshot
    Public Class MouseButton
        Public Property Button As mouseButtonsZPR
        Public Property ModifierKey As modifierKeys

        Public Sub New(button As mouseButtonsZPR, modifierKey As modifierKeys)
            Me.Button = button
            Me.ModifierKey = modifierKey
        End Sub
    End Class
End Namespace
