' Stand-in for DevComponents.DotNetBar.Controls.CheckBoxX (CheckedChanging): raised before a click changes the check state; a handler may cancel the change.
Namespace DevComponents.DotNetBar.Controls
    Partial Public Class CheckBoxX
        Public Event CheckedChanging As CheckBoxXChangeEventHandler

        Protected Overrides Sub OnClick(e As EventArgs)
            Dim nuovo As System.Windows.Forms.CheckState = If(Checked, System.Windows.Forms.CheckState.Unchecked, System.Windows.Forms.CheckState.Checked)
            Dim a As New CheckBoxXChangeEventArgs(Nothing, nuovo, eEventSource.Mouse)
            RaiseEvent CheckedChanging(Me, a)
            If a.Cancel Then Return
            MyBase.OnClick(e)
        End Sub
    End Class
End Namespace
