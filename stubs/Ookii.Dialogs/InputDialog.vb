' Stand-in for Ookii.Dialogs.InputDialog: a small Windows Forms window asking for one line of text.
Namespace Ookii.Dialogs
    Public Class InputDialog
        Inherits System.ComponentModel.Component

        Public Property WindowTitle As String = ""
        Public Property MainInstruction As String = ""
        Public Property Content As String = ""
        Public Property Input As String = ""

        Public Function ShowDialog() As System.Windows.Forms.DialogResult
            Return ShowDialog(Nothing)
        End Function

        Public Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window) As System.Windows.Forms.DialogResult
            Using f As New System.Windows.Forms.Form, txt As New System.Windows.Forms.TextBox, ok As New System.Windows.Forms.Button, annulla As New System.Windows.Forms.Button, lbl As New System.Windows.Forms.Label
                f.Text = WindowTitle
                f.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
                f.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
                f.MinimizeBox = False
                f.MaximizeBox = False
                f.ClientSize = New System.Drawing.Size(360, 110)
                lbl.Text = If(MainInstruction <> "", MainInstruction, Content)
                lbl.SetBounds(10, 10, 340, 20)
                txt.Text = Input
                txt.SetBounds(10, 35, 340, 22)
                ok.Text = "OK"
                ok.DialogResult = System.Windows.Forms.DialogResult.OK
                ok.SetBounds(190, 72, 75, 26)
                annulla.Text = "Annulla"
                annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
                annulla.SetBounds(275, 72, 75, 26)
                f.Controls.AddRange({lbl, txt, ok, annulla})
                f.AcceptButton = ok
                f.CancelButton = annulla
                Dim r = f.ShowDialog(owner)
                If r = System.Windows.Forms.DialogResult.OK Then Input = txt.Text
                Return r
            End Using
        End Function
    End Class
End Namespace
