' Stand-in for DevComponents.DotNetBar.Controls.CheckBoxX (CheckedChangedEx): raised after the check state changes, with the new state.
Namespace DevComponents.DotNetBar.Controls
    Partial Public Class CheckBoxX
        Public Event CheckedChangedEx As CheckBoxXChangeEventHandler

        Private Sub AvvisaCambio(sender As Object, e As EventArgs) Handles Me.CheckedChanged
            RaiseEvent CheckedChangedEx(Me, New CheckBoxXChangeEventArgs(Nothing, CheckState, If(Focused, eEventSource.Mouse, eEventSource.Code)))
        End Sub
    End Class

    Public Delegate Sub CheckBoxXChangeEventHandler(sender As Object, e As CheckBoxXChangeEventArgs)
End Namespace
